Public Class frmImageListForMsgBox


    ''' <summary>
    ''' Load does nothing; InitializeComponent fills CaptionImageList.
    ''' </summary>
    Private Sub M_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
