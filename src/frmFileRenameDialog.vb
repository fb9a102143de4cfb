''' <summary>
''' Asks for the new name of a file, for FileRenameDialogX; the file itself is not renamed here.
''' The parts hidden by FolderVisibleFlag and FileExtensionVisibleFlag are kept from
''' OldPathname. ReturnValue is MsgBoxResult.Ok when the user accepts a changed name.
''' </summary>
Friend Class frmFileRenameDialog

    '===================
    ' Public variables (set before showing the form)
    Public FormCaption As String = String.Empty
    Public OldPathname As String = String.Empty
    Public NewPathname As String = String.Empty
    Public FolderVisibleFlag As Boolean = True
    Public FileExtensionVisibleFlag As Boolean = True
    Public HalfWidthFlag As Boolean = False
    Public AllUppercaseFlag As Boolean = False
    Public NoSpacesFlag As Boolean = False
    Public MaxlenNewPathname As Integer = 0         'maximum length of the edited text; 0: no limit
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Try
            ReturnValue = MsgBoxResult.Cancel
            Me.Text = If(String.IsNullOrEmpty(FormCaption), "Rename File", FormCaption)
            If HalfWidthFlag Then Me.Width = Me.Width \ 2 + 40
            txtOld.Text = VisiblePart(OldPathname)
            If AllUppercaseFlag Then txtNew.CharacterCasing = CharacterCasing.Upper
            If MaxlenNewPathname > 0 Then txtNew.MaxLength = MaxlenNewPathname
            txtNew.Text = VisiblePart(NewPathname)
            txtNew.SelectAll()
            UpdateButtons()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The part of Pathname that is shown for editing.
    ''' </summary>
    Private Function VisiblePart(ByVal Pathname As String) As String
        Dim S As String = If(Pathname, "")
        If Not FolderVisibleFlag Then S = IO.Path.GetFileName(S)
        If Not FileExtensionVisibleFlag Then S = S.Substring(0, S.Length - IO.Path.GetExtension(S).Length)
        Return S
    End Function

    ''' <summary>
    ''' The full new pathname: the edited text with the hidden folder and extension of the old
    ''' pathname put back.
    ''' </summary>
    Private Function FullNewPathname() As String
        Dim S As String = txtNew.Text.Trim
        If NoSpacesFlag Then S = S.Replace(" ", "")
        If Not FileExtensionVisibleFlag Then S &= IO.Path.GetExtension(OldPathname)
        If Not FolderVisibleFlag Then S = FileRoutX.FolderAndFilename(IO.Path.GetDirectoryName(OldPathname), S)
        Return S
    End Function

    Private Sub UpdateButtons()
        cmdOK.Enabled = txtNew.Text.Trim.Length > 0 AndAlso FullNewPathname() <> OldPathname
    End Sub

    Private Sub txtNew_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNew.TextChanged
        UpdateButtons()
    End Sub

    Private Sub txtNew_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtNew.KeyPress
        If NoSpacesFlag AndAlso e.KeyChar = " "c Then e.Handled = True
        If "*?""<>|".IndexOf(e.KeyChar) >= 0 Then e.Handled = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        NewPathname = FullNewPathname()
        ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
