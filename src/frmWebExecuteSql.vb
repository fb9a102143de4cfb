Imports csds2.WebExecSql

Public Class frmWebExecuteSql
    ''' <summary>
    ''' True until the first Activated event has run. Load resets it so the one-time setup in
    ''' Me_Activated runs again each time the form is loaded.
    ''' </summary>
    Private ThisFormFtt As Boolean = True  ' Indicates first time Form_Activated event is run for this form

    Private Sub cmdExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecute.Click
        MeExecute()
    End Sub

    ''' <summary>
    ''' Both the Execute button and F1 run this. F1 is not blocked by the button's Enabled state, so
    ''' the empty-SQL check here is the only guard against sending blank SQL.
    ''' </summary>
    Private Sub MeExecute()
        Try
            Dim RetStatus As Boolean
            Dim RetScreenMsg As String

            Dim sql As String = txtSql.Text.Trim
            If sql.Length <= 0 Then
                MyMsgBox2NoReturn("SQL not specified", MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
                Return
            End If

            RetScreenMsg = String.Empty
            ' The outcome text comes back in RetScreenMsg and is shown in the viewer whatever
            ' happened. RetScreenMsg is cleared first so the viewer never shows text left over
            ' from a previous run.
            ExecuteSqlStr(Me, Me.Text, sql, RetStatus, RetScreenMsg, 3)
            MyTextViewer(-1, -1, MMB2.NONE, "Execute SQL Results", "", RetScreenMsg, "", 8192, 0, 0)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub


    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FormPropertiesSaveNew(Me, "")
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ThisFormFtt = True
        HandlerAddCloseFormOnEscapeOrControlQ(Me)
        FormPropertiesRestoreNew(Me, "", 0)
    End Sub

    Private Sub cmdPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPassword.Click
        ' ---- Prompt for password and/or reset it if the user wishes
        Dim RetChangedFlag As Boolean = PromptForPassword(Me)
        ' The dialog may have set or cleared the password, so the help label is refreshed straight
        ' away.
        UpdateButtons()
    End Sub

    Private Sub Me_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' Activated fires every time the form regains focus. This guard makes the button update
        ' and first layout run only once per load.
        If Not Me.ThisFormFtt Then Return
        Me.ThisFormFtt = False
        UpdateButtons()
        MeResize()
    End Sub

    Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Const W_MIN As Integer = 300
        Const H_MIN As Integer = 267
        Const BUT_TOP_MARGIN As Integer = 8

        Try
            Dim W, H As Integer  ' Form's scale dimensions

            GetScaleWidthHeight(Me, W, W_MIN, H, H_MIN)

            ' The buttons sit 8 px above the bottom edge. With H = 361 and a 25 px button,
            ' ButtonsTop = 361 - 8 - 25 = 328.
            Dim ButtonsTop As Integer = H - BUT_TOP_MARGIN - Me.cmdPassword.Height
            ButtonMove(Me.cmdPassword, BUT_TOP_MARGIN, ButtonsTop, -1)

            Me.cmdClose.Top = ButtonsTop
            Me.cmdExecute.Top = ButtonsTop
            ButtonConsistentSpacing(True, W - 8, Me.cmdExecute, Me.cmdClose, Nothing, Nothing)

            Dim label_left As Integer


            ' ---- Place the main textbox
            Dim TxtTop As Integer = txtSql.Top
            Dim TxtWidth As Integer = W - 16
            ' The textbox stretches to leave an 8 px gap above the button row, keeping its
            ' designer top.
            Dim TxtHeight As Integer = ButtonsTop - TxtTop - 8
            txtSql.SetBounds(8, TxtTop, TxtWidth, TxtHeight)

            ' ---- Place the help label that appears when no password is specified
            label_left = Me.cmdPassword.Left + Me.cmdPassword.Width + 16
            Dim label_top As Integer = Me.cmdPassword.Top + 6
            LabelMove(Me.lblPasswordHelp, label_left, label_top, -1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub txtSql_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSql.TextChanged
        UpdateButtons()
    End Sub

    Private Sub UpdateButtons()
        ' ---- Updates all the buttons
        cmdExecute.Enabled = txtSql.Text.Trim.Length > 0
        ' The help label is visible only while no password is set.
        lblPasswordHelp.Visible = Not PasswordIsSet()
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Keys = eventArgs.KeyCode
        Select Case KeyCode
            Case Windows.Forms.Keys.F1
                ' Handled stops F1 from also reaching other handlers.
                eventArgs.Handled = True
                MeExecute()
        End Select
    End Sub
End Class
