''' <summary>
''' The contra calls database: lists the calls (those starting from PassedContraPermStr when it is
''' given), adds, edits and deletes them. SelectedIndex is the index (1..NItem) of the call picked
''' with Select, -1 otherwise.
''' </summary>
Friend Class frmContraCallsDatabase
    Public PassedContraPermStr As String = String.Empty
    Public SelectedIndex As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Raised while this form is open and lowered again in FormClosed.
        Csds2X.ContraCallsDatabaseLoadedFlag = True
        SelectedIndex = -1
        ' With no formation passed the form only maintains the database, and a double-click edits
        ' instead of selecting.
        cmdSelect.Visible = PassedContraPermStr.Length > 0
        If PassedContraPermStr.Length > 0 Then
            Dim F As String = ContraCallsDatabase.PermStrToStartFormation(PassedContraPermStr)
            ' When no start formation is found for the string, the string itself is shown.
            lblFormation.Text = "Calls from " & If(F.Length > 0, F, PassedContraPermStr)
        Else
            lblFormation.Text = "All contra calls"
        End If
        ' -1 matches no id, so the first row ends up selected.
        MeFill(-1)
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Csds2X.ContraCallsDatabaseLoadedFlag = False
    End Sub

    Private Sub MeFill(ByVal SelectId As Integer)
        Try
            ListView1.BeginUpdate()
            ListView1.Items.Clear()
            For I As Integer = 1 To ContraCallsDatabase.NItem
                Dim R As clsContraCallsDatabase.ContraCallsRecord = ContraCallsDatabase.IndexToData(I)
                ' When a formation string was passed, only records whose ContraPermStr equals it
                ' are listed.
                If PassedContraPermStr.Length > 0 AndAlso R.ContraPermStr <> PassedContraPermStr Then Continue For
                Dim Item As New ListViewItem(New String() {CStr(R.ContraCallsId), R.DisplayText, R.Abbreviation, CStr(R.NumberOfBeats), _
                                                           ContraCallsDatabase.PermStrToStartFormation(R.ContraPermStr)})
                ' The Tag id is what the buttons act on; the first column shows the same id as
                ' text.
                Item.Tag = R.ContraCallsId
                ListView1.Items.Add(Item)
                If R.ContraCallsId = SelectId Then Item.Selected = True
            Next I
            ListView1.EndUpdate()
            ' If the wanted id is not listed, the first row is selected instead, so there is a
            ' selection whenever rows exist.
            If ListView1.SelectedItems.Count = 0 AndAlso ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
            MeEnable()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeSelectedId() As Integer
        If ListView1.SelectedItems.Count = 0 Then Return -1
        Return CInt(ListView1.SelectedItems(0).Tag)
    End Function

    Private Sub MeEnable()
        ' An empty selection (-1) or an id of zero or less counts as nothing selected.
        Dim Sel As Boolean = MeSelectedId() > 0
        cmdSelect.Enabled = Sel
        cmdEdit.Enabled = Sel
        cmdDelete.Enabled = Sel
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.SelectedIndexChanged
        MeEnable()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.DoubleClick
        ' PerformClick does nothing on a disabled button, so double-clicking with no usable
        ' selection has no effect.
        If cmdSelect.Visible Then cmdSelect.PerformClick() Else cmdEdit.PerformClick()
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelect.Click
        ' The id is turned into the record's index in the database, not the row's position in the
        ' list.
        SelectedIndex = ContraCallsDatabase.ContraCallsIdToIndex(MeSelectedId())
        Me.Close()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        Dim ModifiedFlag As Boolean
        ' Id 0 is passed for the new record, started with the passed formation string.
        ContraCallsDatabase.ItemEdit(0, PassedContraPermStr, ModifiedFlag)
        ' The new record is taken to be the last index, NItem, and is selected after the refill.
        If ModifiedFlag Then MeFill(ContraCallsDatabase.IndexToData(ContraCallsDatabase.NItem).ContraCallsId)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        Dim Id As Integer = MeSelectedId()
        If Id <= 0 Then Exit Sub
        ' The record is fetched to pass its own formation string, so editing keeps the call's
        ' formation rather than the filter's.
        Dim R As clsContraCallsDatabase.ContraCallsRecord = ContraCallsDatabase.IndexToData(ContraCallsDatabase.ContraCallsIdToIndex(Id))
        Dim ModifiedFlag As Boolean
        ContraCallsDatabase.ItemEdit(Id, R.ContraPermStr, ModifiedFlag)
        If ModifiedFlag Then MeFill(Id)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Dim Id As Integer = MeSelectedId()
        If Id <= 0 Then Exit Sub
        ' The prompt shows the call's display text from column 1.
        If Not MyMsgBox2X.ConfirmDelete(ListView1.SelectedItems(0).SubItems(1).Text & vbCrLf & vbCrLf & "Delete this contra call?", MyMsgBox2X.MMB2.ME, 512, "", 0, "") Then Exit Sub
        ContraCallsDatabase.DeleteByContraCallsId(Id)
        ' -1 after a delete puts the selection back on the first row.
        MeFill(-1)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
