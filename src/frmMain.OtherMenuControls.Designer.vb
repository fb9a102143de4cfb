Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuDash19 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDatesCleanUp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashISIQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDatesDumpTop As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDatesListAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDatesListSpecificYear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDatesListTop As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEllavanChestDefinitions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDefDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashSHHHI As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPermute As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMdbViewer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWebUpdate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOtherDashEE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRegistryExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRegistryImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRegistryClear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRegistryTop As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOther As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBackgroundPicture As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClearBackgroundPicture As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPopup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents TimerBeep As System.Windows.Forms.Timer
    Public WithEvents lblRevision As System.Windows.Forms.Label
    Public WithEvents PanelRevision As System.Windows.Forms.Panel
    Public WithEvents lblPortableDrive As System.Windows.Forms.Label
    Public WithEvents lblCurrentUserName As System.Windows.Forms.Label
    Public WithEvents panelCurrentUserName As System.Windows.Forms.Panel
    Public WithEvents ImageGifList As System.Windows.Forms.ImageList
    Public WithEvents PictureMicrophone32 As System.Windows.Forms.PictureBox
    Public WithEvents imageMasterImageList As System.Windows.Forms.ImageList
    Public WithEvents PictureCsds32 As System.Windows.Forms.PictureBox
    Public WithEvents timerLoad As System.Windows.Forms.Timer
    Public WithEvents timerTip As System.Windows.Forms.Timer
    Public WithEvents ImageListViewUpDown As System.Windows.Forms.ImageList
    Public WithEvents lblCurrentlyProcessing As System.Windows.Forms.Label
    Public WithEvents lblInProgress As System.Windows.Forms.Label
    Public WithEvents imageBackground As System.Windows.Forms.PictureBox
End Class
