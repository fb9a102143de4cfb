Option Explicit On
Option Strict On

''' <summary>
''' The caller sets the public fields before showing the form and reads Action after it closes.
''' </summary>
Public Class frmUserKeyInvalid
    Public ProgramId As Integer
    Public ProgramName As String
    'Need to be set before Showing form
    Public HeaderStr As String = String.Empty
    Public MainStr As String = String.Empty

    Friend Action As USERROUTX.UKRES

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Preset to CANCEL so any close that skips the buttons (Escape, Ctrl+Q, the title-bar
            ' close) reports a cancel. cmdCancel_Click relies on this.
            Action = USERROUTX.UKRES.CANCEL

            lblProgramName.Text = ProgramName
            lblWebSite.Text = "https://www.danceapp.example/"
            lblHeader.Text = HeaderStr
            lblMain.Text = MainStr
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            Select Case ProgramId
                Case 1
                    SetPictureRout.FormSetIconFromImageList(Me, ImageList1, 0, 0)
                    Me.Text = "CSDS - Invalid User Key"

                Case 2
                    SetPictureRout.FormSetIconFromImageList(Me, ImageList1, 1, 0)
                    Me.Text = "SQROT - Invalid User Key"

                ' Other ids keep the designer icon and title.
                Case Else

            End Select

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRetry.Click
        Action = USERROUTX.UKRES.RETRY
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdUpdateFromWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateFromWeb.Click
        Action = USERROUTX.UKRES.DOWNLOAD_FROM_WEB
        Me.Close()
    End Sub

    Private Sub lblWebSite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWebSite.LinkClicked
        ' With no connection, the contact page is not opened.
        If Not WebMiscRout.GotInternetConnection("ContactSupport", True) Then Exit Sub
        ShellRoutX.ShellOpenUrl("https://www.danceapp.example/contact.php")
    End Sub

    Private Sub lblEmailAddress_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblEmailAddress.LinkClicked
        ' The subject comes from Me.Text, so it only names CSDS or SQROT when Load matched
        ' ProgramId 1 or 2.
        ShellRoutX.ShellOpenEmail("support@danceapp.example", Me.Text & " user key")
    End Sub
End Class
