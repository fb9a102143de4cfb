Partial Friend Class frmSeqEditGraphics
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, when Disposing is True.
        ' From the finalizer, only the base cleanup runs. The field is Nothing if no components
        ' were registered.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always releases its own handle and resources.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves its Handles-clause handlers from the old
    ''' object to the new one. Until assigned, the field is Nothing and no events fire.
    ''' </summary>
    Public WithEvents mnuUndoAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeSeqNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeSeqEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashBefSeqHist As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSeqHistoryList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashOQQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSameDbNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSameDbSelect As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSameDbPrevious As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSameDbNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeSeqDash As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAfterAddToDance As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddToDance As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAfterUpload As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuUpload As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAfterFilePrint As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAfterProperties As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuParseMe As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQWQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDefinitions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashWIWI As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProblemSeq As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSwapHeadsSides As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashOofta As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditInsertNewLine As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashWhoa As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuHandlesToClipboard As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAddGetout As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddGetout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAddGetin As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIURE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditAbbreviationDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditListDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditParseDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayColorsAndFonts As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayDancers As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInsertFormationSize As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashItAll As System.Windows.Forms.ToolStripSeparator

    Public SpecialtySeqDbName As String = ""
    ''' <summary>
    ''' Starts at -1, which is outside every zero-based index.
    ''' </summary>
    Public SpecialtySeqIndex As Integer = -1

    ''' <summary>
    ''' VB array bounds are upper indexes, not counts, so each of these four arrays holds 201
    ''' entries, numbered 0 through 200.
    ''' </summary>
    Dim PrText(200) As String
    Dim PrSaveStateData(200) As DatabaseCsdsX.StateDataRecord
    Dim PrSaveSnapLastRecProcessed(200) As Integer
    Dim PrSaveSnapLastMasterIdProcessed(200) As Integer
    Dim CloseWithoutUpdateFlag As Boolean = False
    Dim FormLoadedFlag As Boolean = False
    Dim ThisFormFtt As Boolean = True

    ''' <summary>
    ''' A new Point starts at (0, 0) until it is set.
    ''' </summary>
    Public PopupLocation As New Point
    Public GetoutHelpLine As String = ""

    ''' <summary>
    ''' Same bound rule as above: TB has 24 slots (0 to 23), TBB and TS have 9 each, TBB2 has 5 and
    ''' TS2 has 3.
    ''' </summary>
    Public TB(23) As Integer
    Public TBB(8) As Integer
    Public TBB2(4) As Integer
    Public TS(8) As Integer
    Public TS2(2) As Integer
End Class
