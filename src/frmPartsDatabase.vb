''' <summary>
''' Shows and edits the parts database: the parts by handle on the left, the one selected (handle,
''' part number, the calls of the part) on the right.
''' </summary>
Friend Class frmPartsDatabase
    ''' <summary>
    ''' Holds the last snapshot from GetAllRecords. Selection looks records up here by PartsId, so
    ''' every MeFill replaces it.
    ''' </summary>
    Private Recs As New List(Of clsPartsDatabase.PartsRecord)
    ''' <summary>
    ''' The record the editor shows and Save writes. A PartsId of -1 marks a record that is not yet
    ''' in the database.
    ''' </summary>
    Private CurRec As clsPartsDatabase.PartsRecord

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The editor fields are set from a blank record first. The list is then filled with -1 as
        ' the id to select, the same id that MeNewRec gives unsaved records.
        MeNewRec()
        MeFill(-1)
    End Sub

    Private Sub MeFill(ByVal SelectId As Integer)
        Recs = PartsDatabase.GetAllRecords()
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        For Each R As clsPartsDatabase.PartsRecord In Recs
            ' The columns are handle, call name and part number. Tag keeps the PartsId so a
            ' selected item can be matched back to a record in Recs.
            Dim Item As New ListViewItem(New String() {CStr(R.Handle), ListDatabase.HandleToCallName(R.Handle), CStr(R.PartNumber)})
            Item.Tag = R.PartsId
            ListView1.Items.Add(Item)
            ' After a save, the list is reloaded and the saved record is highlighted again when
            ' its PartsId matches.
            If R.PartsId = SelectId Then Item.Selected = True
        Next
        ListView1.EndUpdate()
        ' Clearing the list drops the selection, so Delete is enabled only if an item was
        ' reselected above.
        cmdDelete.Enabled = ListView1.SelectedItems.Count > 0
    End Sub

    Private Sub MeNewRec()
        CurRec = New clsPartsDatabase.PartsRecord
        CurRec.PartsId = -1
        CurRec.PartNumber = 1
        MeShowRec()
    End Sub

    Private Sub MeShowRec()
        ' A handle of 0 or less shows as an empty box rather than "0".
        txtHandle.Text = If(CurRec.Handle > 0, CStr(CurRec.Handle), "")
        ' The part number is clamped to 1..9 before it is assigned, so 0 shows as 1 and 12 shows
        ' as 9. Save writes back the shown value, so an out-of-range number changes on the next
        ' save.
        numPartNumber.Value = Math.Max(1, Math.Min(9, CInt(CurRec.PartNumber)))
        txtPartText.Text = If(CurRec.PartText, "")
    End Sub

    Private Sub txtHandle_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtHandle.TextChanged
        lblCallName.Text = ListDatabase.HandleToCallName(NetMisc.ValInt16(txtHandle.Text))
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.SelectedIndexChanged
        cmdDelete.Enabled = ListView1.SelectedItems.Count > 0
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim Id As Integer = CInt(ListView1.SelectedItems(0).Tag)
        For Each R As clsPartsDatabase.PartsRecord In Recs
            ' The loop does not stop at a match, so if two records share an id the last one wins.
            ' With no match, CurRec keeps its previous record.
            If R.PartsId = Id Then CurRec = R
        Next
        MeShowRec()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        ' With nothing selected, SelectedIndexChanged exits early, so the blank record set next is
        ' not overwritten.
        ListView1.SelectedItems.Clear()
        MeNewRec()
        txtHandle.Focus()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        Dim Handle As Short = NetMisc.ValInt16(txtHandle.Text)
        ' An unknown handle stops the save before CurRec is changed.
        If Not ListDatabase.HandleIsValid(Handle) Then
            MyMsgBoxExclamation("Handle " & txtHandle.Text & " is not in the list database.")
            Exit Sub
        End If
        CurRec.Handle = Handle
        CurRec.PartNumber = CShort(numPartNumber.Value)
        CurRec.PartText = txtPartText.Text.Trim
        PartsDatabase.WriteRec(CurRec)
        ' A new record is reselected only if WriteRec has replaced its -1 PartsId.
        MeFill(CurRec.PartsId)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        If Not MyMsgBox2X.ConfirmDelete("Delete this part?", MyMsgBox2X.MMB2.ME, 512, "", 0, "") Then Exit Sub
        ' The record is deleted by the PartsId kept in Tag. The editor is then reset and the list
        ' reloaded with nothing selected.
        PartsDatabase.DeleteRecById(CInt(ListView1.SelectedItems(0).Tag))
        MeNewRec()
        MeFill(-1)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
