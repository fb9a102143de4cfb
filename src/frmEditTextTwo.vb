''' <summary>
''' Edits two texts, such as a name and its description, for EditTextTwoX. SelectedFlag is set
''' when the user accepts.
''' </summary>
Friend Class frmEditTextTwo

    '===================
    ' Public variables (set before showing the form)
    ' OptionMask:
    '    2: the first text cannot be accepted empty
    Public FormCaption As String = String.Empty
    Public StringOneCaption As String = String.Empty
    Public StringTwoCaption As String = String.Empty
    Public StringOne As String = String.Empty
    Public StringTwo As String = String.Empty
    Public MaxlenOne As Integer = 0                 'maximum length of the first text; 0: no limit
    Public OptionMask As Short = 0
    Public FormLeft As Integer = -1                 'left and top of the form; -1 centers it
    Public FormTop As Integer = -1
    Public SelectedFlag As Boolean = False

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Try
            SelectedFlag = False
            Me.Text = FormCaption
            lblOne.Text = AmpersandX.Ampersand(StringOneCaption)
            lblTwo.Text = AmpersandX.Ampersand(StringTwoCaption)
            If MaxlenOne > 0 Then txtOne.MaxLength = MaxlenOne
            txtOne.Text = If(StringOne, "")
            txtTwo.Text = If(StringTwo, "")
            If FormLeft = -1 OrElse FormTop = -1 Then
                FormSizeX.FormCenterOnScreen(Me, 0)
            Else
                Me.Location = New Point(FormLeft, FormTop)
            End If
            UpdateButtons()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateButtons()
        cmdOK.Enabled = (OptionMask And 2) = 0 OrElse txtOne.Text.Trim.Length > 0
    End Sub

    Private Sub txtOne_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtOne.TextChanged
        UpdateButtons()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        StringOne = txtOne.Text
        StringTwo = txtTwo.Text
        FormLeft = Left
        FormTop = Top
        SelectedFlag = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
