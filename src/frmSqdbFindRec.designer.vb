<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSqdbFindRec
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtNumericPerm As System.Windows.Forms.TextBox
    Public WithEvents txtFasr As System.Windows.Forms.TextBox
    Public WithEvents txtTextString As System.Windows.Forms.TextBox
    Public WithEvents comboFormation As System.Windows.Forms.ComboBox
    Public WithEvents chkSkipDeleted As System.Windows.Forms.CheckBox
    Public WithEvents lblPermNumeric As System.Windows.Forms.Label
    Public WithEvents lblTextStringHeader As System.Windows.Forms.Label
    Public WithEvents lblFormationHeader As System.Windows.Forms.Label
    Public WithEvents lblFasrHeader As System.Windows.Forms.Label
    Public WithEvents lblA As System.Windows.Forms.Label
    Public WithEvents lblC As System.Windows.Forms.Label
    Public WithEvents lblY As System.Windows.Forms.Label
    Public WithEvents lblE As System.Windows.Forms.Label
    Public WithEvents lblSwapHelp As System.Windows.Forms.Label
    Public WithEvents lblFacingHelp As System.Windows.Forms.Label
    Public WithEvents TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdHelpFasr As System.Windows.Forms.Button
    Friend WithEvents cmdMaxRec As System.Windows.Forms.Button
    Friend WithEvents dtDateEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtDateBegin As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblF10 As System.Windows.Forms.Label
    Friend WithEvents lblF9 As System.Windows.Forms.Label
    Friend WithEvents lblF8 As System.Windows.Forms.Label
    Friend WithEvents lblF7 As System.Windows.Forms.Label
    Friend WithEvents lblF6 As System.Windows.Forms.Label
    Friend WithEvents lblF5 As System.Windows.Forms.Label
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblF3 As System.Windows.Forms.Label
    Friend WithEvents lblF2 As System.Windows.Forms.Label
    Friend WithEvents ComboEndLevel As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuFacingDirections As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFacingUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFacingDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFacingRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFacingLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkUsePopup As System.Windows.Forms.CheckBox
    Friend WithEvents cmdMinRec As System.Windows.Forms.Button

    Public ReturnValue As MsgBoxResult
    Private Const REG_SSTAB_INDEX As String = "SqdbFindRecTabIndex"
    Private ThisFormFtt As Boolean = True
    Private CoupleInSpotA As Short
    Private FirstDancerIndex As Integer
    Private TempCouple(8) As Short
    Private DisplayRec As CSDS1.DisplayRecord = Nothing
    Private ContextFacing As Integer
    Private ContextDancerIndex As Integer = 0
    Private ContextPermStr As String = String.Empty
    Private Const PREFIX_IMAGE_DANCER As String = "pictureDancer"
    Public pictureDancer() As System.Windows.Forms.PictureBox
    Private Const PREFIX_LBL_SPOT As String = "lblSpot"
    Public lblSpot() As System.Windows.Forms.Label
End Class
