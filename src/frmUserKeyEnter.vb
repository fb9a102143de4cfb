''' <summary>
''' Dialog that collects a user key in a masked box. The caller sets CallingForm, ProgramName and
''' any existing UserKey before showing it, then reads UserKey and ModifiedFlag after it closes. OK
''' or Enter stores the trimmed text and sets ModifiedFlag, while closing any other way leaves both
''' unchanged.
''' </summary>
Friend Class frmUserKeyEnter
	Inherits System.Windows.Forms.Form
    Public CallingForm As Form
    Public ProgramName As String

    Public UserKey As String = String.Empty
    Public ModifiedFlag As Boolean = False
    ''' <summary>
    ''' First-time flag, so focus is set only once even though both Activated and Shown run the
    ''' handler.
    ''' </summary>
    Private ThisFormFtt As Boolean = True

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    Private Sub MeOk()
        ModifiedFlag = True
        UserKey = MaskEdBox1.Text.Trim
        Me.Close()
    End Sub


    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False

        Try
            FormSetFocus(Me)
            SetFocusTo(MaskEdBox1)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            FormSetIconToParent(Me, CallingForm)
            HandlerAddCloseFormOnEscapeOrControlQ(Me)
            lblProgramName.Text = ProgramName

            With MaskEdBox1
                ' Three groups of four separated by hyphens give 12 + 2 = 14 characters, which
                ' matches MaxLength.
                .Mask = "AAAA-AAAA-AAAA"
                .MaxLength = 14

                Try
                    ' Any error from assigning the stored key is ignored, leaving the box as it
                    ' was.
                    .Text = UserKey
                Catch ex As Exception
                End Try
            End With

            Me.Text = "CSDS - Enter User Key"
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Private Sub MaskEdBox1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MaskEdBox1.KeyPress
        Dim iKeyAscii As Integer = Asc(eventArgs.KeyChar)

        ' Lowercase codes 97-122 map to uppercase by subtracting 32; for example, 98 ('b') becomes
        ' 66 ('B').
        If (iKeyAscii >= 97 And iKeyAscii <= 122) Then
            iKeyAscii = iKeyAscii - 97 + 65
            eventArgs.KeyChar = Chr(iKeyAscii)
            eventArgs.Handled = True
        ElseIf (iKeyAscii = 13) Then
            'Enter key is invalid, convert to Ok click

            eventArgs.Handled = True
            MeOk()
        ElseIf iKeyAscii >= 65 And iKeyAscii <= 90 Then
            '  // {A..Z} is OK
        ElseIf iKeyAscii = 8 Then
            '  // {backspace} is OK
        ElseIf iKeyAscii = 3 Then
            '  // {ctrl-C} is OK
        ElseIf iKeyAscii = 22 Then
            '  // {ctrl-V} is OK

            If Not String.IsNullOrEmpty(MaskEdBox1.Text) Then Exit Sub
            ' Pasting into an empty box first selects all of it, while a non-empty box takes the
            ' paste as it is.
            Try
                MaskEdBox1.SelectAll()
            Catch ex As Exception
            End Try
        Else
            '  'chr(iKeyAscii) is invalid; cancel the keystroke
            eventArgs.Handled = True
        End If

    End Sub

End Class
