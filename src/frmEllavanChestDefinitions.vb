<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmEllavanChestDefinitions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' components stays Nothing when the designer adds nothing that needs disposing, so it is
        ' checked first; managed parts are released only on an explicit Dispose, not from the
        ' finalizer.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the form's own window handle is always released.
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers bind with Handles clauses; assigning a different control to one of
    ''' these fields moves its handlers to the new control.
    ''' </summary>
    Public WithEvents comboCallConcept As System.Windows.Forms.ComboBox
    Public WithEvents comboLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblCallConceptHeader As System.Windows.Forms.Label
    Public WithEvents lblLevelHeader As System.Windows.Forms.Label
    Public WithEvents panelFilter As System.Windows.Forms.Panel
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents txtHidden As System.Windows.Forms.TextBox
    Public WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Public WithEvents lblHidden As System.Windows.Forms.Label
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDatabaseProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents NavigateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHome As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuBack As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuForward As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFirst As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrevious As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLast As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSearchAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindOnThisPage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIndexPlus As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIndexA1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIndexA2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIndexC1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIndexC2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIndexC3A As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIndexC3B As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents UpdateAllFromWeb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLanguage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLanguageEnglish As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLanguageJapanese As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLanguageGerman As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLanguageSwedish As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLanguageDanish As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLanguageCzech As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewItemOnWeb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUpdateCurrentItemFromWeb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewSingleDefinition As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdCallerlabDef As System.Windows.Forms.Button
    Public WithEvents mnuGridOfAllItems As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIndexMainstream As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIndexC4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuToolsUpdateIndexFiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAddMissingPhpFiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdLangCzech As System.Windows.Forms.Button
    Public WithEvents cmdLangJapanese As System.Windows.Forms.Button
    Public WithEvents cmdLangSwedish As System.Windows.Forms.Button
    Public WithEvents cmdLangGerman As System.Windows.Forms.Button
    Public WithEvents cmdLangDanish As System.Windows.Forms.Button
    Public WithEvents cmdLangEnglish As System.Windows.Forms.Button
    Public WithEvents cmdFindGo As System.Windows.Forms.Button
    Public WithEvents txtFind As System.Windows.Forms.TextBox
    Public WithEvents lblFindWhat As System.Windows.Forms.Label
    Public WithEvents mnuZoomOut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuZoomIn As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuZoom100 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLanguageChinese As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdLangChinese As System.Windows.Forms.Button
    Public WithEvents mnuViewInnerHtmlSource As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewEllavanChestDbEnglishText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents UpdateALLLEVELSFromWebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClearContentsOfDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFindByHandle As System.Windows.Forms.ToolStripMenuItem

    Public DesiredHandle As Short

    ''' <summary>
    ''' The trailing slash lets a name be appended directly.
    ''' </summary>
    Private Const HTTP_DEF As String = "https://www.sdefs.example/def/"
    ''' <summary>
    ''' These names are the keys the saved values are filed under; renaming one means values stored
    ''' under the old name are no longer found.
    ''' </summary>
    Private Const REG_LEVEL_INDEX As String = "EllavanChestLevelIndex"
    Private Const REG_CCID As String = "EllavanChestCcid"
    Private Const REG_LANGUAGE_IND As String = "EllavanChestLanguageInd"
    Private Const BLANK_FILENAME As String = "webdef_blank.html"
    Private Const JAPAN_TEMP_PREFIX As String = "ccjp_"
    ''' <summary>
    ''' Nine is the number of mnuIndex items declared above; changing it also resizes CurHandle.
    ''' </summary>
    Private Const N_INDEX_FILE As Integer = 9

    ''' <summary>
    ''' Starts at 100 percent.
    ''' </summary>
    Private ZoomPercent As Integer = 100

    'this flag is set when the program navigates to the url of an empty html file to force the
    'disposal of the previously loaded document. to work around the bug in the Japan site
    Private NavigatingJapanFlag As Boolean = False
    Private SkipUpdateFlag As Boolean = False

    Private ThisFormFtt As Boolean = True
    Private CurEllavanChestId As Integer
    Private CurCallName As String
    Private CurPhpFilename As String
    Private CurLangInd As Integer
    Private CurLevel As String
    ''' <summary>
    ''' VB gives the upper bound here, so CurHandle has 11 elements, indices 0 to 10 (N_INDEX_FILE +
    ''' 1 = 10).
    ''' </summary>
    Private CurHandle(N_INDEX_FILE + 1) As Short
    Private DesiredLanguageInd As Integer

    Private CurrentLanguageInd As Integer
    Private LevelIndexIRec As Integer

    Private ScaleWidth As Integer
    Private ColorPictureBackground As System.Drawing.Color = Color.Beige

    Private BlankPathname As String
    Private CssPathname As String

    Private ExtraTag As String
    ''' <summary>
    ''' Both start as empty strings rather than Nothing, so reading them before the first save gives
    ''' no null.
    ''' </summary>
    Private SaveInnerHtml As String = String.Empty
    Private SaveInnerTitle As String = String.Empty

    Private EllavanChestDatabase As clsEllavanChestDatabase

    ''' <summary>
    ''' Marks a history entry with no id, so it must never equal a real id.
    ''' </summary>
    Private Const HISTORY_ID_NONE As Integer = -55555
    Private HistoryPtr As Integer
    Private MaxNHistory As Integer
    ''' <summary>
    ''' No elements until it is ReDim'd, so reading it before that throws NullReferenceException.
    ''' </summary>
    Private HistoryList() As HistoryRecord

    ''' <summary>
    ''' Sixteen elements, indices 0 to 15.
    ''' </summary>
    Private TB(15) As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must exist before InitializeComponent, which creates every control
        ' declared above; those fields are Nothing until it has run.
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
