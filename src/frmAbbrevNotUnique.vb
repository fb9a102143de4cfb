Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class frmAbbrevNotUnique
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before the form loads.
    ''' </summary>
    Public AnuAbbreviation As String
    Public AnuExpansion As String

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            'indexes correspond
            Dim ListIndex As Integer = Me.List1.SelectedIndex
            ' Nothing selected gives -1, so there is nothing to delete.
            If ListIndex < 0 Or ListIndex > Me.List1.Items.Count - 1 Then Exit Sub

            ' The buttons stay hidden while the confirmation is open and come back after either
            ' answer, unless the form closes.
            Me.cmdDelete.Visible = False
            Me.cmdOK.Visible = False
            Me.cmdCancel.Visible = False  'added 12 May 2008

            Dim Prompt As String = ComboBoxRoutX.ListBoxGetItemText(Me.List1, ListIndex) + vbCrLf + vbCrLf + "Delete this expansion?"
            If MyMsgBox2X.ConfirmDelete(Prompt, MyMsgBox2X.MMB2.ME, 512, "", 0, "") Then
                MousePointerX.MousePush(Me, True)
                ' Read the id before RemoveAt below, because afterwards this index points at a
                ' different item or past the end.
                Dim Id As Integer = ComboBoxRoutX.ListBoxGetItemId(Me.List1, ListIndex)
                Csds2X.AbbreviationDatabase.RemoveRecByIndex(Id)
                Me.List1.Items.RemoveAt(ListIndex)
                MousePointerX.MousePop(Me)

                ' Deleting the last expansion closes the dialog.
                If Me.List1.Items.Count <= 0 Then
                    Me.Close()
                    Exit Sub
                End If

                ' Removing the selected item can leave nothing selected; selecting the first keeps
                ' OK and Enter working on an item.
                If Me.List1.SelectedIndex <= 0 Then Me.List1.SelectedIndex = 0
            End If

            Me.cmdDelete.Visible = True
            Me.cmdOK.Visible = True
            Me.cmdCancel.Visible = True    'added 12 May 2008

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeOk()
        Me.AnuExpansion = ComboBoxRoutX.ListBoxGetItemText(Me.List1, Me.List1.SelectedIndex)
        Me.Close()
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Misc.SetFocusTo(Me.List1)
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            ' The abbreviation itself is the default result, so a caller closing by Cancel, Escape
            ' or deleting every expansion gets the abbreviation back unchanged.
            Me.AnuExpansion = Me.AnuAbbreviation

            'this ensures that the wrong icon isn't showing for this form
            CsdsX.UseMainIcon(Me)

            SetPictureRout.ButtonSetPicture(Me.cmdDelete, 56, 0)

            'the extra spaces in the following statement make things look nicer:
            'when the label text touches the border things look clumsy
            Me.lblAbbrev.Text = " " + AmpersandX.Ampersand(Me.AnuAbbreviation.ToUpper) + " "

            Csds2X.AbbreviationDatabase.PopulateListBoxNotUnique(Me.List1)
            Me.List1.SelectedIndex = 0

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub List1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.DoubleClick
        MeOk()
    End Sub
    Private Sub List1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles List1.KeyDown
        If e.KeyCode = Keys.Return Then
            e.Handled = True
            MeOk()
        End If
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
