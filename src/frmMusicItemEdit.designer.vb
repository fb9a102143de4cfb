<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusicItemEdit
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtAlbum As System.Windows.Forms.TextBox
    Public WithEvents txtTrack As System.Windows.Forms.TextBox
    Public WithEvents txtArtist As System.Windows.Forms.TextBox
    Public WithEvents txtComments As System.Windows.Forms.TextBox
    Public WithEvents comboRating As System.Windows.Forms.ComboBox
    Public WithEvents txtCueSheet As System.Windows.Forms.TextBox
    Public WithEvents txtLabelNumber As System.Windows.Forms.TextBox
    Public WithEvents txtTitle As System.Windows.Forms.TextBox
    Public WithEvents comboLabel As System.Windows.Forms.ComboBox
    Public WithEvents pictureLabelLogo As System.Windows.Forms.PictureBox
    Public WithEvents txtLyrics As System.Windows.Forms.TextBox
    Public WithEvents txtFile As System.Windows.Forms.TextBox
    Public WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdChoreographerCollection As System.Windows.Forms.Button
    Friend WithEvents cmdPerformerCollection As System.Windows.Forms.Button
    Friend WithEvents cmdNewLabel As System.Windows.Forms.Button
    Friend WithEvents cmdArtistCollection As System.Windows.Forms.Button
    Friend WithEvents cmdAlbumCollection As System.Windows.Forms.Button
    Friend WithEvents cmdTempoDefault As System.Windows.Forms.Button
    Friend WithEvents cmdPitchDefault As System.Windows.Forms.Button
    Friend WithEvents ToolbarDateAdded As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolbarLastPlayed As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolbarCueSheet As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolbarLyrics As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdFlags As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdRename As System.Windows.Forms.Button
    Friend WithEvents NumericUpDownBalancePreset As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownVolumePreset As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdBalancePresetRight As System.Windows.Forms.Button
    Friend WithEvents cmdBalancePresetMid As System.Windows.Forms.Button
    Friend WithEvents cmdBalancePresetLeft As System.Windows.Forms.Button
    Friend WithEvents cmdVolumePresetMax As System.Windows.Forms.Button
    Friend WithEvents cmdVolumePresetMin As System.Windows.Forms.Button
    Friend WithEvents ContextMenuCueSheet As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuLyrics As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents popmenuLyricsDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents popmenuLyricsBrowse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents popmenuSquareCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents popmenuRoundCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents popmenuCueSheetBrowse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdListen As System.Windows.Forms.Button
    Friend WithEvents PanelUniqueId As System.Windows.Forms.Panel
    Friend WithEvents ToolbarLoop As System.Windows.Forms.ToolStrip
    Friend WithEvents GridMarkers As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ToolbarMarkers As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolbarReleaseDate As System.Windows.Forms.ToolStrip
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
#End Region

    Public ModifiedFlag As Boolean
    Public ViaEditDbFlag As Boolean
    Public UniqueId As Integer
    Public OptionMask As Short

    Private Const REG_TAB As String = "MusicItemEditTab"
    Private Const REG_ARTIST As String = "MusicItemArtist"
    Private Const REG_ALBUM As String = "MusicItemAlbum"
    Private Const REG_CHOREOGRAPHER As String = "MusicItemChoreographer"
    Private Const REG_ORIGINAL_PERFORMER As String = "MusicItemOriginalPerformer"

    Private FormLoadIpFlag As Boolean = True
    Private LocalModifiedFlag As Boolean = False
    Private RenamedFlag As Boolean = False
    Private ThisFormFtt As Boolean = True
    Private MusicRecToEdit As DatabaseCsdsX.MusicRecord
    Private DateAdded As Date
    Private LastPlayed As Date
    Private ReleaseDate As Date
    Private OrigMusicPathname As String

    Private Const FIELDNAME_INDEX As String = "ID"
    Private Const FIELDNAME_NAME As String = "Name"
    Private Const FIELDNAME_TIME As String = "Time"

    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As System.Data.DataTable

    Private TD(4) As Integer
    Private TP(3) As Integer
    Private TR(3) As Integer
    Private TM(3) As Integer
    Private TC(6) As Integer
    Private TL(5) As Integer
    Private TZ(2) As Integer
End Class
