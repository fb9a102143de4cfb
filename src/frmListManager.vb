''' <summary>
''' Selects, creates, edits, views and deletes call lists. SelectedListName is the list chosen with
''' Select, empty after Cancel.
''' </summary>
Friend Class frmListManager
    Public OptionMask As Short
    Public SelectedListName As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The form opens with the default list highlighted when that list is present.
        MeFill(LISTROUTX.ListDefaultNameGet())
    End Sub

    Private Sub MeFill(ByVal SelectName As String)
        Try
            List1.Items.Clear()
            ' Index 0 of the returned array is not shown.
            Dim Names() As String = ListDatabase.ListNameArrayGet(True, 1)
            For I As Integer = 1 To Names.Length - 1
                List1.Items.Add(Names(I))
                ' Names match regardless of case; when several match, the last one found is
                ' selected.
                If String.Equals(Names(I), SelectName, StringComparison.OrdinalIgnoreCase) Then List1.SelectedIndex = List1.Items.Count - 1
            Next I
            ' An empty or unknown SelectName falls back to the first list.
            If List1.SelectedIndex < 0 AndAlso List1.Items.Count > 0 Then List1.SelectedIndex = 0
            ' MeEnable is called directly so the buttons and description follow the final
            ' selection even when no selection change was raised, as with an empty list.
            MeEnable()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeListName() As String
        ' The result is empty when nothing is selected; callers test its length before acting.
        If List1.SelectedIndex < 0 Then Return String.Empty
        Return List1.SelectedItem.ToString
    End Function

    Private Sub MeEnable()
        Dim Sel As Boolean = List1.SelectedIndex >= 0
        cmdSelect.Enabled = Sel
        cmdEdit.Enabled = Sel
        cmdView.Enabled = Sel
        cmdDelete.Enabled = Sel
        lblDescription.Text = If(Sel, ListDatabase.DescriptionFromListName(MeListName), "")
    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles List1.SelectedIndexChanged
        MeEnable()
    End Sub

    Private Sub List1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles List1.DoubleClick
        ' A double-click acts as Select, which closes the form with that name.
        If List1.SelectedIndex >= 0 Then cmdSelect.PerformClick()
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelect.Click
        SelectedListName = MeListName()
        Me.Close()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        Dim NewName As String = LISTROUTX.ListCreate()
        ' An empty name from ListCreate leaves the list as it is.
        If NewName.Length > 0 Then MeFill(NewName)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        Dim Name As String = MeListName()
        Dim ModifiedFlag As Boolean
        If Name.Length > 0 Then LISTEDITX.ListEdit(Name, False, ModifiedFlag)
        ' The list is refilled after editing and the same name is reselected, so a changed
        ' description is shown.
        MeFill(Name)
    End Sub

    Private Sub cmdView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdView.Click
        If MeListName.Length > 0 Then LISTVIEWX.ListViewList(MeListName)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Dim Name As String = MeListName()
        If Name.Length = 0 Then Exit Sub
        If Not MyMsgBox2X.ConfirmDelete("Delete list " & Name & "?", MyMsgBox2X.MMB2.ME, 512, "List", 0, "") Then Exit Sub
        ListDatabase.ListDelete(Name)
        ' After a delete, the first remaining list is selected.
        MeFill("")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Only cmdSelect_Click sets a name, so closing by the title bar also leaves it empty.
        SelectedListName = String.Empty
        Me.Close()
    End Sub
End Class
