Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private FormLoadedFlag As Boolean = False
    Private ThisFormFtt As Boolean = True
    Private TB1(17) As Integer
    Private TB2(17) As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents mnuPreferences As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashSystemStatus As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSystemStatus As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashSystemStatus2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuChangeUserID As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEnterUserKey As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAftDownload As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCreateShortcut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAfterShortcut As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSystem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDanceView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDanceViewEmpty As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashZA As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDanceNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDanceEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashDanceHistory As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDanceHistoryPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDance As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbAddRec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbDumpRec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbFindRec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbViewRec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash42 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuProofSqdb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashRRXX As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSqdbCreateDb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbDeleteDb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbRenameDb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbDbFunctions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbSortDb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbMoveProofreadNewgo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashYR As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSqdbCapAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbFindDup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbValidateRec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbVerifyLvl As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbUpdateMasterIDs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbValidate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash01 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSqdbImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbStatistics As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash33 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSqdbSearText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSqdbSubstitution As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash03 As System.Windows.Forms.ToolStripSeparator
End Class
