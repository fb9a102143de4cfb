''' <summary>
''' Edits one line of text (several with OptionMask 1), for EditTextX. ReturnValue is
''' MsgBoxResult.Ok when the user accepts, else Cancel.
''' </summary>
Friend Class frmEditText

    '===================
    ' Public variables (set before showing the form)
    ' OptionMask:
    '    1: several lines (Enter starts a new line; Ctrl+Enter accepts)
    '    2: an empty text cannot be accepted
    Public FormCaption As String = String.Empty
    Public PromptStr As String = String.Empty       '"<br>" starts a new line
    Public StrToEdit As String = String.Empty
    Public DefaultStr As String = String.Empty      'a Default button puts it in the box when not empty
    Public MaxlenStrToEdit As Integer = 0           '0 or less: no limit
    Public OptionMask As Short = 0
    Public IconIndex As EditTextX.EnumEditTextIconIndex = EditTextX.EnumEditTextIconIndex.NONE
    Public FormLeft As Integer = -1                 'left and top of the form; -1, -1 centers it
    Public FormTop As Integer = -1
    Public FormCenterFlag As Boolean = False        'FormLeft and FormTop give the form's center
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Try
            ReturnValue = MsgBoxResult.Cancel
            Me.Text = FormCaption
            Dim H As Integer = lblPrompt.Height
            lblPrompt.Text = AmpersandX.Ampersand(If(PromptStr, "")).Replace("<br>", vbCrLf).Replace("<BR>", vbCrLf)
            Dim Grow As Integer = Math.Max(0, lblPrompt.Height - H)
            If (OptionMask And 1) <> 0 Then
                Text1.Multiline = True
                Text1.AcceptsReturn = True
                Text1.ScrollBars = ScrollBars.Vertical
                Grow += 80
            End If
            Text1.Top += Math.Max(0, lblPrompt.Height - H)
            Me.Height += Grow
            If MaxlenStrToEdit > 0 Then Text1.MaxLength = MaxlenStrToEdit
            Text1.Text = If(StrToEdit, "")
            cmdDefault.Visible = Not String.IsNullOrEmpty(DefaultStr)
            If FormLeft = -1 AndAlso FormTop = -1 Then
                FormSizeX.FormCenterOnScreen(Me, 0)
            ElseIf FormCenterFlag Then
                Me.Location = New Point(FormLeft - Width \ 2, FormTop - Height \ 2)
            Else
                Me.Location = New Point(FormLeft, FormTop)
            End If
            Text1.SelectAll()
            UpdateButtons()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateButtons()
        cmdOK.Enabled = (OptionMask And 2) = 0 OrElse Text1.Text.Trim.Length > 0
        cmdDefault.Enabled = Text1.Text <> DefaultStr
    End Sub

    Private Sub Text1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Text1.TextChanged
        UpdateButtons()
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Return AndAlso (Not Text1.Multiline OrElse e.Control) Then
            e.Handled = True
            e.SuppressKeyPress = True
            MeOk()
        End If
    End Sub

    Private Sub MeOk()
        If Not cmdOK.Enabled Then Exit Sub
        StrToEdit = Text1.Text
        FormLeft = Left
        FormTop = Top
        ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ReturnValue = MsgBoxResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDefault.Click
        Text1.Text = DefaultStr
        SetFocusTo(Text1)
    End Sub

End Class
