Partial Class frmHelpDatabaseView
  Inherits System.Windows.Forms.Form

  Public WithEvents mnuDisplay As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuBack As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuForward As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuGo As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
  Public WithEvents panelResizeRL As System.Windows.Forms.PictureBox
  Public WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
  Public WithEvents LocalImageList As System.Windows.Forms.ImageList
  Public WithEvents TreeView1 As System.Windows.Forms.TreeView
  Public WithEvents TreeViewImageList As System.Windows.Forms.ImageList
End Class
