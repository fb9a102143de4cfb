Module ReplaceDialogX

    '=====================================================================================
    ' FORM LEFT, FORM TOP : Where the dialog opens (-1: centred on the screen); they receive
    '                       where it was when the user accepted, so the next call opens there.
    ' FORM CAPTION :        Caption for window ("" gives "Replace").
    ' SEARCH STR, REPLACE STR, MATCH CASE FLAG : In/out; changed only when OkFlag is True.
    ' OK FLAG :             True when the user chose Replace All with a search string.
    ' OPTION MASK :         No options in use.
    '=====================================================================================
    Public Sub ReplaceDialog(ByRef FormLeft As Integer, ByRef FormTop As Integer, ByVal FormCaption As String, _
                             ByRef SearchStr As String, ByRef ReplaceStr As String, ByRef MatchCaseFlag As Boolean, _
                             ByRef OkFlag As Boolean, ByVal OptionMask As Short)
        OkFlag = False
        Try
            Using F As New frmReplaceDialog
                F.Text = If(String.IsNullOrEmpty(FormCaption), "Replace", "Replace - " & FormCaption)
                F.txtSearch.Text = If(SearchStr, "")
                F.txtReplace.Text = If(ReplaceStr, "")
                F.chkMatchCase.Checked = MatchCaseFlag
                If FormLeft = -1 OrElse FormTop = -1 Then
                    F.StartPosition = FormStartPosition.CenterScreen
                Else
                    F.StartPosition = FormStartPosition.Manual
                    F.Location = New Point(FormLeft, FormTop)
                End If
                If F.ShowDialog() <> DialogResult.OK OrElse F.txtSearch.Text.Length = 0 Then Exit Sub
                SearchStr = F.txtSearch.Text
                ReplaceStr = F.txtReplace.Text
                MatchCaseFlag = F.chkMatchCase.Checked
                FormLeft = F.Left
                FormTop = F.Top
                OkFlag = True
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

''' <summary>
''' The dialog of ReplaceDialogX: search string, replacement and match case.
''' </summary>
Friend Class frmReplaceDialog
    Inherits Form

    Friend WithEvents txtSearch As New TextBox
    Friend WithEvents txtReplace As New TextBox
    Friend chkMatchCase As New CheckBox
    Friend WithEvents cmdOK As New Button
    Friend cmdCancel As New Button

    Public Sub New()
        Dim lblSearch As New Label With {.Text = "Fi&nd what:", .AutoSize = True, .Location = New Point(12, 15)}
        Dim lblReplace As New Label With {.Text = "Re&place with:", .AutoSize = True, .Location = New Point(12, 45)}
        txtSearch.SetBounds(100, 12, 260, 20)
        txtReplace.SetBounds(100, 42, 260, 20)
        chkMatchCase.Text = "Match &case"
        chkMatchCase.AutoSize = True
        chkMatchCase.Location = New Point(100, 72)
        cmdOK.Text = "Replace &All"
        cmdOK.SetBounds(376, 10, 90, 26)
        cmdOK.DialogResult = DialogResult.OK
        cmdCancel.Text = "Cancel"
        cmdCancel.SetBounds(376, 42, 90, 26)
        cmdCancel.DialogResult = DialogResult.Cancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(480, 104)
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        Controls.AddRange(New Control() {lblSearch, txtSearch, lblReplace, txtReplace, chkMatchCase, cmdOK, cmdCancel})
        SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtSearch)
        SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtReplace)
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged
        cmdOK.Enabled = txtSearch.Text.Length > 0
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cmdOK.Enabled = txtSearch.Text.Length > 0
    End Sub

End Class
