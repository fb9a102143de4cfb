''' <summary>
''' Shows the FAQ database (table FaqDb of dbs, question and answer stored encoded with
''' FAQ_DB_PASSWORD): the items by title, the question and answer of the one selected. With
''' AllowEditFlag items can be added, changed and deleted. InitialRecordId selects an item at start.
''' </summary>
Friend Class frmFaqDatabaseView
    ''' <summary>
    ''' Every query and update in this form goes through dbs, so it must be set before the form
    ''' loads.
    ''' </summary>
    Public dbs As DAO.Database
    Public AllowEditFlag As Boolean
    Public InitialRecordId As Integer = -1
    Private Const TABLE_FAQ As String = "FaqDb"
    ''' <summary>
    ''' Id of the item shown in the boxes; -1 means a new item that Save will add and Delete will
    ''' ignore.
    ''' </summary>
    Private CurRecordId As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = FaqDatabase.FormCaption
        cmdNew.Visible = AllowEditFlag
        cmdSave.Visible = AllowEditFlag
        cmdDelete.Visible = AllowEditFlag
        txtShortTitle.ReadOnly = Not AllowEditFlag
        txtQuestion.ReadOnly = Not AllowEditFlag
        txtAnswer.ReadOnly = Not AllowEditFlag
        MeFill(InitialRecordId)
    End Sub

    ''' <summary>Reads the items again (after the database was updated from the web).</summary>
    Public Sub UpdateAfterAutoUpdate()
        MeFill(CurRecordId)
    End Sub

    Private Sub MeFill(ByVal SelectId As Integer)
        Try
            ListView1.BeginUpdate()
            ListView1.Items.Clear()
            Dim Errflag As Boolean
            ' Errflag set means the open failed, so the list stays empty and no recordset is
            ' closed.
            Dim rs As DAO.Recordset = RecordsetOpenSql(dbs, "SELECT RecordId, ShortTitle FROM " & TABLE_FAQ & " ORDER BY SectionId, CategoryId, RecordId", Errflag)
            If Not Errflag Then
                Do Until rs.EOF
                    Dim Id As Integer = RsGet_Int32OrZero(rs, "RecordId")
                    Dim Item As New ListViewItem(New String() {CStr(Id), RsGet_TextOrEmpty(rs, "ShortTitle")})
                    Item.Tag = Id
                    ListView1.Items.Add(Item)
                    ' Selecting here leads, through ListView1_SelectedIndexChanged, to MeShow for
                    ' this item.
                    If Id = SelectId Then Item.Selected = True
                    rs.MoveNext()
                Loop
                RecordsetClose(rs)
            End If
            ListView1.EndUpdate()
            ' With no match for SelectId, or an empty list, view-only mode falls to the first
            ' item, while edit mode clears the boxes for a new entry.
            If ListView1.SelectedItems.Count = 0 Then
                If ListView1.Items.Count > 0 AndAlso Not AllowEditFlag Then ListView1.Items(0).Selected = True Else MeShow(-1)
            End If
            If ListView1.SelectedItems.Count > 0 Then ListView1.SelectedItems(0).EnsureVisible()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeOpenById(ByVal Id As Integer) As DAO.Recordset
        ' The id is passed as a parameter rather than joined into the SQL text; the empty name
        ' makes the QueryDef temporary.
        Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pId] Long; SELECT * FROM " & TABLE_FAQ & " WHERE RecordId = [pId]")
        Qd.Parameters("pId").Value = Id
        Return Qd.OpenRecordset()
    End Function

    Private Sub MeShow(ByVal Id As Integer)
        CurRecordId = Id
        ' The boxes are cleared first, so an id with no record leaves them empty, and Delete is
        ' enabled only for a stored id.
        txtShortTitle.Text = ""
        txtQuestion.Text = ""
        txtAnswer.Text = ""
        cmdDelete.Enabled = Id > 0
        If Id <= 0 Then Exit Sub
        Try
            Dim rs As DAO.Recordset = MeOpenById(Id)
            If Not rs.EOF Then
                txtShortTitle.Text = RsGet_TextOrEmpty(rs, "ShortTitle")
                ' Both fields are stored encoded and must be decoded with the same FAQ_DB_PASSWORD
                ' that cmdSave_Click encodes with.
                txtQuestion.Text = EncodeDecode.DecodeString(RsGet_TextOrEmpty(rs, "Question"), clsFaqDatabase.FAQ_DB_PASSWORD)
                txtAnswer.Text = EncodeDecode.DecodeString(RsGet_TextOrEmpty(rs, "Answer"), clsFaqDatabase.FAQ_DB_PASSWORD)
            End If
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' A cleared selection gives a count of 0, so the boxes keep the last item; cmdNew_Click
        ' resets them itself.
        If ListView1.SelectedItems.Count > 0 Then MeShow(CInt(ListView1.SelectedItems(0).Tag))
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        ListView1.SelectedItems.Clear()
        MeShow(-1)
        txtShortTitle.Focus()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        Try
            If txtQuestion.Text.Trim.Length = 0 Then
                MyMsgBoxExclamation("Enter the question.")
                Exit Sub
            End If
            Dim rs As DAO.Recordset = MeOpenById(CurRecordId)
            ' An id of -1, or a record deleted meanwhile, finds nothing, so a new record is added
            ' instead of edited.
            If rs.EOF Then
                ' The new id is one past the largest; for example a maximum of 41 gives 42, and a
                ' result of 0 or less gives 1.
                CurRecordId = Math.Max(DbGetMaxValue(dbs, TABLE_FAQ, "RecordId", ""), 0) + 1
                rs.AddNew()
                RsUpdate_Int32(rs, "RecordId", CurRecordId)
                RsUpdate_Int32(rs, "CategoryId", 0)
                RsUpdate_Int32(rs, "SectionId", 0)
                RsUpdate_Date(rs, "CreateDateTime", Now, 0)
            Else
                rs.Edit()
            End If
            RsUpdate_Text(rs, "ShortTitle", txtShortTitle.Text.Trim)
            ' The question is trimmed before encoding but the answer is kept as typed.
            RsUpdate_Text(rs, "Question", EncodeDecode.EncodeString(txtQuestion.Text.Trim, clsFaqDatabase.FAQ_DB_PASSWORD))
            RsUpdate_Text(rs, "Answer", EncodeDecode.EncodeString(txtAnswer.Text, clsFaqDatabase.FAQ_DB_PASSWORD))
            RsUpdate_Date(rs, "ModDateTime", Now, 0)
            rs.Update()
            RecordsetClose(rs)
            ' The list is rebuilt so a changed title shows and the saved item stays selected.
            MeFill(CurRecordId)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        If CurRecordId <= 0 Then Exit Sub
        If Not MyMsgBox2X.ConfirmDelete(txtShortTitle.Text & vbCrLf & vbCrLf & "Delete this item?", MyMsgBox2X.MMB2.ME, 512, "", 0, "") Then Exit Sub
        Dim rs As DAO.Recordset = MeOpenById(CurRecordId)
        ' If the record is already gone nothing is deleted, but the list is still refreshed.
        If Not rs.EOF Then rs.Delete()
        RecordsetClose(rs)
        ' No id matches -1, so in edit mode the boxes are cleared for a new entry.
        MeFill(-1)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
