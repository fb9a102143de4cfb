Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic


Friend Class frmAbout
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared by Me_Paint and MeResize, so changing these moves both the drawn ellipse and the side
    ''' pictures.
    ''' </summary>
    Private EllipseLeft As Integer = 65
    Private EllipseTop As Integer = 65
    Private EllipseWidth As Integer = 376
    Private EllipseHeight As Integer = 230

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.Activated
        ' Runs on every activation, so the Close button regains focus whenever the form is brought
        ' back to the front.
        Misc.SetFocusTo(cmdClose)
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles MyBase.Load
        Try
            CsdsX.UseMainIcon(Me)
            SetPictureRout.ButtonSetPicture(cmdClose, 117, 0)

            lblWebSite.Text = "https://www.dance-resource.example/"
            ' Cleared first, so if a later step throws, the label shows nothing instead of its
            ' designer text.
            lblLicense.Text = ""
            lblRevision.Text = " Version " & Misc.ProgramVersion(0) & "  --  " &
                    My.Application.Info.Description & " "
            ' The licensed user id is shown in octal.
            lblSerialNumber.Text = " Serial number:  " + VB.Oct(USERROUTX.LicensedUserId) & " "
            lblLicense.Text = " Licensed to " & Ampersand(USERROUTX.UserNameFromUserId(USERROUTX.LicensedUserId, 0)) & " "

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            ' The current user is added only when it differs from the licensed user.
            If USERROUTX.CurrentUserId <> USERROUTX.LicensedUserId Then
                lblLicense.Text &= "    Current user is " & Ampersand(USERROUTX.UserNameFromUserId(USERROUTX.CurrentUserId, 0)) & " "
            End If

            ' Runs after every label text is set, so the AutoSize labels are centred at their
            ' final widths rather than their designer placeholder widths.
            MeResize()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub imageWebSite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles imageWebSite.Click
        MeOpenWebSite()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub lblWebSite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
            Handles lblWebSite.LinkClicked
        MeOpenWebSite()
    End Sub

    Private Sub lblEmailAddress_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
            Handles lblEmailAddress.LinkClicked
        ShellOpenEmail("jan@dance-resource.example", "Csds2")
    End Sub

    Private Sub Me_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles MyBase.Paint
        Try
            Dim rect As Rectangle = New Rectangle(EllipseLeft, EllipseTop, EllipseWidth, EllipseHeight)
            Using brushWhite As New SolidBrush(Color.White), penBlack As New Pen(Color.Black, 1),
                    penRed As New Pen(Color.Red, 4), penLime As New Pen(Color.Lime, 4),
                    penYellow As New Pen(Color.Yellow, 4), penCyan As New Pen(Color.Cyan, 4)
                e.Graphics.FillEllipse(brushWhite, rect)
                e.Graphics.DrawEllipse(penBlack, rect)

                e.Graphics.DrawRectangle(penRed, 24, 8, 33, 33)
                e.Graphics.DrawRectangle(penLime, 40, 24, 33, 33)

                e.Graphics.DrawRectangle(penYellow, 448, 8, 33, 33)
                e.Graphics.DrawRectangle(penCyan, 432, 24, 33, 33)
            End Using

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MyBase.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Try
            Dim scaleX As Integer
            Dim scaleY As Integer

            GetScaleWidthHeight(Me, scaleX, 100, scaleY, 100)

            LabelCenterX(lblProgramName, scaleX)
            LabelCenterX(lblRevision, scaleX)
            LabelCenterX(lblSerialNumber, scaleX)
            LabelCenterX(lblLicense, scaleX)

            ' Static locals here belong to this form instance, so the pictures are placed on the
            ' first resize only and later resizes leave them where they are.
            Static boolAdjustedPictures As Boolean = False
            If Not boolAdjustedPictures Then
                boolAdjustedPictures = True

                ' Centres the picture vertically on the ellipse; with the designer's 40-pixel
                ' height, 65 + (230 - 40) \ 2 = 160.
                ImageLeft.Top = EllipseTop + (EllipseHeight - ImageLeft.Height) \ 2
                ImageRight.Top = ImageLeft.Top
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdExePathname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmdExePathname.Click
        ShellOpenFolderWithExplorer(NorleniaMisc.AppExeFolder(), 0)
    End Sub

    Private Sub MeOpenWebSite()
        If Not GotInternetConnection("About.OpenWebSite", True) Then
            Exit Sub
        End If

        Dim website As String
        website = "https://www.dance-resource.example/"

        ShellOpenUrl(website)
    End Sub

    Private Sub cmdAppDataFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmdAppDataFolder.Click
        ShellOpenFolderWithExplorer(AppDataFolder, 0)
    End Sub

End Class
