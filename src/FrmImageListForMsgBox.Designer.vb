<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageListForMsgBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImageListForMsgBox))
        Me.CaptionImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CaptionImageList
        '
        Me.CaptionImageList.ImageStream = CType(resources.GetObject("CaptionImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.CaptionImageList.TransparentColor = System.Drawing.Color.DimGray
        Me.CaptionImageList.Images.SetKeyName(0, "pc_16.ico")
        Me.CaptionImageList.Images.SetKeyName(1, "microphone16.ico")
        Me.CaptionImageList.Images.SetKeyName(2, "Score16Blue_2.ico")
        Me.CaptionImageList.Images.SetKeyName(3, "calendar16.ico")
        Me.CaptionImageList.Images.SetKeyName(4, "document16.ico")
        Me.CaptionImageList.Images.SetKeyName(5, "print16.ico")
        Me.CaptionImageList.Images.SetKeyName(6, "Find16.ico")
        Me.CaptionImageList.Images.SetKeyName(7, "help16.ico")
        Me.CaptionImageList.Images.SetKeyName(8, "CueSheetView16.ico")
        Me.CaptionImageList.Images.SetKeyName(9, "LyricsView16.ico")
        Me.CaptionImageList.Images.SetKeyName(10, "BookDefinitions16.ico")
        Me.CaptionImageList.Images.SetKeyName(11, "properties16.ico")
        Me.CaptionImageList.Images.SetKeyName(12, "msie16.ico")
        Me.CaptionImageList.Images.SetKeyName(13, "Report16new.ico")
        Me.CaptionImageList.Images.SetKeyName(14, "RoundView16.ico")
        Me.CaptionImageList.Images.SetKeyName(15, "View16.ico")
        Me.CaptionImageList.Images.SetKeyName(16, "layers16.ico")
        Me.CaptionImageList.Images.SetKeyName(17, "Machette16.ico")
        Me.CaptionImageList.Images.SetKeyName(18, "Database16.ico")
        Me.CaptionImageList.Images.SetKeyName(19, "ArticleCoOp16.ico")
        Me.CaptionImageList.Images.SetKeyName(20, "RecordDelete16.ico")
        Me.CaptionImageList.Images.SetKeyName(21, "Debug16.ico")
        Me.CaptionImageList.Images.SetKeyName(22, "Gem16.ico")
        Me.CaptionImageList.Images.SetKeyName(23, "Statistics16.ico")
        Me.CaptionImageList.Images.SetKeyName(24, "FindRecord16.ico")
        Me.CaptionImageList.Images.SetKeyName(25, "DownloadFromWeb16.ico")
        Me.CaptionImageList.Images.SetKeyName(26, "Delete16.ico")
        Me.CaptionImageList.Images.SetKeyName(27, "Clear16.ico")
        Me.CaptionImageList.Images.SetKeyName(28, "ViewHtml16.ico")
        Me.CaptionImageList.Images.SetKeyName(29, "help1.ico")
        Me.CaptionImageList.Images.SetKeyName(30, "ClearAll16.ico")
        Me.CaptionImageList.Images.SetKeyName(31, "Folder16.ico")
        Me.CaptionImageList.Images.SetKeyName(32, "Close2_16.ico")
        Me.CaptionImageList.Images.SetKeyName(33, "Sun16.ico")
        Me.CaptionImageList.Images.SetKeyName(34, "replace16.ico")
        Me.CaptionImageList.Images.SetKeyName(35, "Copy16.ico")
        Me.CaptionImageList.Images.SetKeyName(36, "UploadToWeb16.ico")
        Me.CaptionImageList.Images.SetKeyName(37, "PlayGreen16.ico")
        Me.CaptionImageList.Images.SetKeyName(38, "RadioOn16.ico")
        Me.CaptionImageList.Images.SetKeyName(39, "RadioOff16.ico")
        Me.CaptionImageList.Images.SetKeyName(40, "Save16.ico")
        Me.CaptionImageList.Images.SetKeyName(41, "remove_from_grid16.ico")
        Me.CaptionImageList.Images.SetKeyName(42, "Debug16_whiteBG.ico")
        Me.CaptionImageList.Images.SetKeyName(43, "GreenCheck16.ico")
        Me.CaptionImageList.Images.SetKeyName(44, "NoX16.ico")
        Me.CaptionImageList.Images.SetKeyName(45, "EditName16.ico")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(335, 37)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "This form holds the ImageList used by MyMsgBox, MyMsgBox2, and MyWebBrowser"
        '
        'frmImageListForMsgBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(351, 48)
        Me.Controls.Add(Me.Label1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmImageListForMsgBox"
        Me.Text = "frmImageListForMsgBox"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CaptionImageList As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
