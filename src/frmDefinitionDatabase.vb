Imports csds2.DefinitionDatabaseCsdsX

''' <summary>
''' Shows and edits the definition database: the definitions by call name on the left, the one
''' selected (call name, source, handle, text) on the right.
''' </summary>
Friend Class frmDefinitionDatabase
    ''' <summary>
    ''' Records from the last MeFill; the list selection looks records up here by id.
    ''' </summary>
    Private Recs As New List(Of DefinitionRecord)
    ''' <summary>
    ''' The record shown on the right: either a new one with id -1 or the one picked from Recs.
    ''' </summary>
    Private CurRec As DefinitionRecord
    ''' <summary>
    ''' True only when opening succeeded, so FormClosed closes the database only if this form opened
    ''' it.
    ''' </summary>
    Private DbOpenFlag As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Set while this form is open and cleared in FormClosed.
            Csds2X.DefinitionDatabaseLoadedFlag = True
            Dim ErrorFlag As Boolean
            DefinitionDatabase.DatabaseOpen(ErrorFlag)
            DbOpenFlag = Not ErrorFlag
            ' Each EnumDefSource value is listed by name with its integer as item data, so Save
            ' reads it back with ComboBoxGetSelectedItemId.
            For Each V As EnumDefSource In [Enum].GetValues(GetType(EnumDefSource))
                ComboBoxAddItem(comboSource, V.ToString, CInt(V))
            Next
            MeNewRec()
            MeFill(-1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Csds2X.DefinitionDatabaseLoadedFlag = False
        If DbOpenFlag Then DefinitionDatabase.DatabaseClose()
    End Sub

    Private Sub MeFill(ByVal SelectId As Integer)
        Recs = DefinitionDatabase.GetAllRecords()
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        For Each R As DefinitionRecord In Recs
            ' The columns are id, call name and handle; a handle of 0 or less shows as blank.
            Dim Item As New ListViewItem(New String() {CStr(R.DefinitionId), R.CleanCallName, If(R.Handle > 0, CStr(R.Handle), "")})
            Item.Tag = R.DefinitionId
            ListView1.Items.Add(Item)
            If R.DefinitionId = SelectId Then Item.Selected = True
        Next
        ListView1.EndUpdate()
        Me.Text = "Definition Database  (" & CStr(Recs.Count) & ")"
        ' Delete is enabled only while a row is selected.
        cmdDelete.Enabled = ListView1.SelectedItems.Count > 0
    End Sub

    Private Sub MeNewRec()
        CurRec = New DefinitionRecord
        CurRec.DefinitionId = -1
        ' New records start with source ELLAVAN and id -1.
        CurRec.Source = EnumDefSource.ELLAVAN
        MeShowRec()
    End Sub

    Private Sub MeShowRec()
        ' Null strings show as empty text.
        txtCallName.Text = If(CurRec.CleanCallName, "")
        ComboBoxSetListIndexByItemData(comboSource, CurRec.Source)
        txtHandle.Text = If(CurRec.Handle > 0, CStr(CurRec.Handle), "")
        txtText.Text = If(CurRec.Text, "")
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.SelectedIndexChanged
        cmdDelete.Enabled = ListView1.SelectedItems.Count > 0
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim Id As Integer = CInt(ListView1.SelectedItems(0).Tag)
        ' Linear search by id; if the id is not found, CurRec stays as it was.
        For Each R As DefinitionRecord In Recs
            If R.DefinitionId = Id Then CurRec = R
        Next
        MeShowRec()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        ' Clearing the selection also disables Delete through SelectedIndexChanged, which then
        ' returns early.
        ListView1.SelectedItems.Clear()
        MeNewRec()
        txtCallName.Focus()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        Try
            If txtCallName.Text.Trim.Length = 0 Then
                MyMsgBoxExclamation("Enter the call name.")
                Exit Sub
            End If
            CurRec.CleanCallName = txtCallName.Text.Trim
            ' An HTML call name is generated only when none exists, so an existing one is kept
            ' even if the call name changes.
            If String.IsNullOrEmpty(CurRec.HtmlCallName) Then CurRec.HtmlCallName = Net.WebUtility.HtmlEncode(CurRec.CleanCallName)
            CurRec.Source = ComboBoxGetSelectedItemId(comboSource)
            ' The handle text is converted with ValInt16.
            CurRec.Handle = NetMisc.ValInt16(txtHandle.Text)
            CurRec.Text = txtText.Text
            DefinitionDatabase.WriteRec(CurRec)
            ' Reloads the list from the database and selects the row whose id matches
            ' CurRec.DefinitionId.
            MeFill(CurRec.DefinitionId)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        If Not MyMsgBox2X.ConfirmDelete(CurRec.CleanCallName & vbCrLf & vbCrLf & "Delete this definition?", MyMsgBox2X.MMB2.DEFINITIONS, 4098, "Definition", 0, "") Then Exit Sub
        ' The id comes from the Tag of the selected row; afterwards the editor is reset to a new
        ' record and the list is refilled with nothing selected.
        DefinitionDatabase.DeleteRecById(CInt(ListView1.SelectedItems(0).Tag))
        MeNewRec()
        MeFill(-1)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
