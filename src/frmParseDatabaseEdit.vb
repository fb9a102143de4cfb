''' <summary>
''' Edits the parse database: each record is a text (upper case words) and up to six handles.
''' Choosing a record fills the boxes; Save writes it back, Add appends the boxes as a new record,
''' Clear empties a record so it no longer matches any text.
''' </summary>
Friend Class frmParseDatabaseEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set after every write, so the caller can tell after closing whether the database changed.
    ''' </summary>
    Public DatabaseModifiedFlag As Boolean = False

    ''' <summary>
    ''' A fixed-pitch font makes the padded texts line up, so the handle numbers form a column.
    ''' </summary>
    Private WithEvents lstRecords As New ListBox With {.Location = New Point(12, 12), .Size = New Size(520, 300), .IntegralHeight = False, .Font = New Font("Courier New", 9)}
    Private lblText As New Label With {.Text = "&Text", .Location = New Point(12, 324), .Size = New Size(60, 18)}
    ''' <summary>
    ''' Upper-case entry limited to the record text length, the same length MeLoadList pads to.
    ''' </summary>
    Private txtText As New TextBox With {.Location = New Point(76, 322), .Size = New Size(456, 20), .MaxLength = PARSROUTX.PARSE_MAXLEN_TEXT, .CharacterCasing = CharacterCasing.Upper}
    Private lblHandles As New Label With {.Text = "&Handles", .Location = New Point(12, 350), .Size = New Size(60, 18)}
    Private txtHandles As New TextBox With {.Location = New Point(76, 348), .Size = New Size(200, 20)}
    ''' <summary>
    ''' Shows the call names of the selected record's handles; it is only filled on selection.
    ''' </summary>
    Private lblNames As New Label With {.Location = New Point(282, 350), .Size = New Size(250, 36)}
    Private WithEvents cmdSave As New Button With {.Text = "&Save", .Location = New Point(12, 392), .Size = New Size(80, 26)}
    Private WithEvents cmdAdd As New Button With {.Text = "&Add", .Location = New Point(98, 392), .Size = New Size(80, 26)}
    Private WithEvents cmdClear As New Button With {.Text = "C&lear", .Location = New Point(184, 392), .Size = New Size(80, 26)}
    Private WithEvents cmdClose As New Button With {.Text = "Close", .Location = New Point(452, 392), .Size = New Size(80, 26)}

    Public Sub New()
        Me.Text = "Edit Parse Database"
        Me.ClientSize = New Size(544, 428)
        Me.Controls.AddRange(New Control() {lstRecords, lblText, txtText, lblHandles, txtHandles, lblNames, cmdSave, cmdAdd, cmdClear, cmdClose})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.CancelButton = cmdClose
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The database is opened (with 0) only when it reports no records.
        If PARSROUTX.ParseDatabaseGetNRec() <= 0 Then PARSROUTX.ParseDatabaseOpen(0)
        ' Selecting the first record fills the boxes at once.
        MeLoadList(1)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from records 1 to NRec and then selects SelectRec, a 1-based record
    ''' index; each item keeps its record index as Id, while list positions start at 0.
    ''' </summary>
    Private Sub MeLoadList(ByVal SelectRec As Integer)
        Dim I, J As Integer
        Dim R As PARSROUTX.ParseRecord
        Dim H As String
        lstRecords.BeginUpdate()
        lstRecords.Items.Clear()
        For I = 1 To PARSROUTX.ParseDatabaseGetNRec()
            R = PARSROUTX.ParseRecordReadByRecIndex(I)
            H = ""
            For J = 1 To 6
                ' A zero handle is an empty slot; handles 12, 0, 7 show as " 12 7".
                If R.HandleArray(J) <> 0 Then H &= " " & CStr(R.HandleArray(J))
            Next J
            lstRecords.Items.Add(New clsTextAndId(Mid(R.Text, 1, R.LenText).PadRight(PARSROUTX.PARSE_MAXLEN_TEXT) & H, I))
        Next I
        lstRecords.EndUpdate()
        ' A SelectRec out of range leaves nothing selected.
        If SelectRec >= 1 AndAlso SelectRec <= lstRecords.Items.Count Then lstRecords.SelectedIndex = SelectRec - 1
    End Sub

    Private Function MeRecIndex() As Integer
        ' 0 means no selection, since record indices start at 1.
        If lstRecords.SelectedItem Is Nothing Then Return 0
        Return CType(lstRecords.SelectedItem, clsTextAndId).Id
    End Function

    Private Sub lstRecords_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstRecords.SelectedIndexChanged
        Dim R As PARSROUTX.ParseRecord
        Dim J As Integer
        Dim H As New List(Of String)
        Dim N As New List(Of String)
        ' With nothing selected, the boxes keep their current text.
        If MeRecIndex() <= 0 Then Exit Sub
        R = PARSROUTX.ParseRecordReadByRecIndex(MeRecIndex())
        txtText.Text = Mid(R.Text, 1, R.LenText)
        For J = 1 To 6
            ' Each nonzero handle adds its number and its call name, so both lists stay in the
            ' same order.
            If R.HandleArray(J) <> 0 Then H.Add(CStr(R.HandleArray(J))) : N.Add(Csds2X.ListDatabase.HandleToCallName(R.HandleArray(J)))
        Next J
        txtHandles.Text = String.Join(" ", H)
        lblNames.Text = String.Join(" / ", N)
    End Sub

    ''' <summary>
    ''' The record the boxes describe; False (with a message) when the handles are not numbers.
    ''' </summary>
    Private Function MeBuildRecord(ByRef R As PARSROUTX.ParseRecord) As Boolean
        ' Handles may be separated by spaces or commas; empty pieces are dropped, so "12, 7" gives
        ' two parts.
        Dim Parts() As String = txtHandles.Text.Split(New Char() {" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
        Dim J As Integer
        Dim V As Short
        R = New PARSROUTX.ParseRecord
        R.Initialize()
        ' More than six parts are refused before any slot is written; slots are filled from index
        ' 1.
        If Parts.Length > 6 Then MyMsgBox2X.MyMsgBoxExclamation("At most six handles.") : Return False
        For J = 0 To Parts.Length - 1
            ' Each part must fit a Short, so "40000" or "x" is refused and nothing is written.
            If Not Short.TryParse(Parts(J), V) Then MyMsgBox2X.MyMsgBoxExclamation("Not a handle: " & Parts(J)) : Return False
            R.HandleArray(J + 1) = V
        Next J
        ' The text is stored trimmed and upper-cased, and LenText records its length.
        R.Text = txtText.Text.Trim.ToUpper
        R.LenText = CShort(R.Text.Length)
        R.Unused = ""
        R.UserId = CShort(USERROUTX.CurrentUserId)
        Return True
    End Function

    Private Sub MeWrite(ByVal IRec As Integer)
        Dim R As PARSROUTX.ParseRecord
        ' When the boxes do not make a valid record, nothing is written and the list stays as it
        ' is.
        If Not MeBuildRecord(R) Then Exit Sub
        PARSROUTX.ParseRecordWriteByRecIndex(IRec, R)
        DatabaseModifiedFlag = True
        ' Reloads the list so the written record shows, and selects it again.
        MeLoadList(IRec)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        ' Save overwrites the selected record at its own index.
        If MeRecIndex() > 0 Then MeWrite(MeRecIndex())
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        ' Add needs a text, but the handles may be empty.
        If txtText.Text.Trim.Length = 0 Then MyMsgBox2X.MyMsgBoxExclamation("Give the text.") : Exit Sub
        ' A new record goes one past the current record count.
        MeWrite(PARSROUTX.ParseDatabaseGetNRec() + 1)
    End Sub

    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClear.Click
        If MeRecIndex() <= 0 Then Exit Sub
        txtText.Text = ""
        txtHandles.Text = ""
        ' An empty text and no handles are written over the record rather than removing it, so the
        ' indices of the other records do not shift.
        MeWrite(MeRecIndex())
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
