Option Strict Off
Option Explicit On

Friend Class frmCopyRite
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load sets this to Cancel and only MeYes changes it to Ok, so closing by No, the title bar or
    ''' any other way leaves Cancel.
    ''' </summary>
    Public ReturnValue As MsgBoxResult

    ''' <summary>
    ''' No leaves ReturnValue untouched, which is Cancel from Load.
    ''' </summary>
    Private Sub MeNo()
        Me.Close()
    End Sub

    Private Sub MeYes()

        ReturnValue = MsgBoxResult.Ok
        Me.Close()

    End Sub

    'UPGRADE_WARNING: Event frmCopyRite.Activate may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_CommonGuide/en/2CAA2B37-8EDF-4252-9B57-241D6B909AD7.html'
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' Runs on every activation, so focus goes back to cmdFirstFocus rather than Yes or No each
        ' time the dialog is reactivated.
        Misc.SetFocusTo(Me.cmdFirstFocus)

    End Sub

    ''' <summary>
    ''' KeyPreview is on, so Y and N answer the dialog whichever control has focus.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode

        Select Case KeyCode
            Case System.Windows.Forms.Keys.N
                eventArgs.Handled = True
                Me.MeNo()
            Case System.Windows.Forms.Keys.Y
                eventArgs.Handled = True
                Me.MeYes()
        End Select

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ReturnValue = MsgBoxResult.Cancel

            CsdsX.UseMainIcon(Me)

            Call SetPictureRout.ButtonSetPicture(cmdYes, 13, 0)
            Call SetPictureRout.ButtonSetPicture(cmdNo, 14, 0)

            ' The licensed user name is read every time the dialog loads, so the terms text shows
            ' the current licensee.
            Dim S As String = " " & vbCrLf & _
                "This program is licensed to a single user" & vbCrLf & _
                "(" & USERROUTX.LicensedUserName & ")." & vbCrLf & vbCrLf & _
                "Installation on multiple computers is allowed, provided that only the licensed user uses the program."

            Me.lblTerms.Text = S
            Call CenterRout.ButtonMove(Me.cmdFirstFocus, -130, -130, -1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYes.Click
        Me.MeYes()
    End Sub

    Private Sub cmdNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Click
        Me.MeNo()
    End Sub


End Class
