''' <summary>
''' The lyrics database window: list of lyrics, RTF preview of the selected one (in the user's
''' lyrics fonts), adding, editing, finding, viewing and deleting lyrics.
''' </summary>
Friend Class frmLyricsDatabase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are the registry value names for the preview font size, the last Find text and the
    ''' LyricsId selected when the window last closed.
    ''' </summary>
    Private Const REG_PREVIEW_FONT_SIZE As String = "LyricsPreviewFontSize"
    Private Const REG_SEARCHSTR As String = "LyricsSearchStr"
    Private Const REG_LYRICS_ID As String = "LyricsDatabaseLyricsId"

    Private PreviewFontSize As Integer
    ''' <summary>
    ''' True while LoadData rebuilds the list, so selection changes made during the rebuild do not
    ''' each refresh the preview; LoadData refreshes once at its end.
    ''' </summary>
    Private LoadDataIpFlag As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            SetPictureRout.FormSetIcon(Me, 39)
            lblUniqueId.Text = ""
            ' The preview font size is read within 6 to 48, with 10 as the default.
            PreviewFontSize = RegistryReadInt32WithRange(REG_PREVIEW_FONT_SIZE, 6, 48, 10)
            ' This shared flag is True while this window is loaded; Me_FormClosed clears it.
            LyricsDatabaseLoadedFlag = True
            ' Reselects the lyrics that were selected when the window last closed; -1 means none
            ' was stored.
            LoadData(RegistryReadInt32(REG_LYRICS_ID, -1))
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stores the selected LyricsId, or -1 when none is selected, for the next Me_Load.
        RegistryWriteInt32(REG_LYRICS_ID, SelectedLyricsId)
        FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        LyricsDatabaseLoadedFlag = False
        ' Clears the shared reference to this window together with the flag.
        FormLyricsDatabase = Nothing
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                e.Handled = True
                Close()
            Case Keys.Delete
                ' Delete removes lyrics only while the list has focus, so the key keeps its usual
                ' meaning in other controls.
                If ListView1.Focused Then
                    e.Handled = True
                    MeItemDelete()
                End If
            Case Keys.F
                If e.Control Then
                    e.Handled = True
                    MeFindText()
                End If
        End Select
    End Sub

    ''' <summary>LyricsId of the selected row; -1 when none.</summary>
    Friend ReadOnly Property SelectedLyricsId() As Integer
        Get
            If ListView1.SelectedItems.Count = 0 Then Return -1
            ' Tag holds the LyricsId set in LoadData; with several rows selected, the first one is
            ' used.
            Return CInt(ListView1.SelectedItems(0).Tag)
        End Get
    End Property

    ''' <summary>Fills the list from the database (by title) and selects SelectId when present.</summary>
    Friend Sub LoadData(ByVal SelectId As Integer)
        Dim rst As DAO.Recordset
        Try
            LoadDataIpFlag = True
            ListView1.BeginUpdate()
            ListView1.Items.Clear()
            rst = LyricsDatabase.GetAllRecords(1)
            If rst IsNot Nothing Then
                Do While Not rst.EOF
                    Dim Rec As DatabaseCsdsX.LyricsRecord = LyricsDatabase.LyricsRecFromRecordset(rst)
                    Dim Item As New ListViewItem(CStr(Rec.LyricsId))
                    Item.Tag = Rec.LyricsId
                    Item.SubItems.Add(Rec.Title.Trim)
                    ' A year of 0 is shown blank.
                    Item.SubItems.Add(If(Rec.LyricsYear <> 0, CStr(Rec.LyricsYear), ""))
                    Item.SubItems.Add(Rec.RecordedBy.Trim)
                    ListView1.Items.Add(Item)
                    ' Selecting a row during the fill raises SelectedIndexChanged, and
                    ' LoadDataIpFlag keeps that event from refreshing the preview.
                    If Rec.LyricsId = SelectId Then Item.Selected = True
                    rst.MoveNext()
                Loop
                RecordsetClose(rst)
            End If
            ' When SelectId is not in the list, for example -1, the first row is selected.
            If ListView1.SelectedItems.Count = 0 AndAlso ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
            If ListView1.SelectedItems.Count > 0 Then ListView1.SelectedItems(0).EnsureVisible()
            Text = "Lyrics Database  --  " & Plural(ListView1.Items.Count, "item", 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            ' Finally ends the update and clears the flag even after an error; otherwise the list
            ' would stay frozen and later selections would never refresh the preview.
            ListView1.EndUpdate()
            LoadDataIpFlag = False
        End Try
        ' This call is outside the Try, so the preview is refreshed once even when loading failed.
        RefreshPreview()
    End Sub

    ''' <summary>Shows the selected lyrics in the preview, in the user's lyrics fonts.</summary>
    Friend Sub RefreshPreview()
        Try
            Dim Id As Integer = SelectedLyricsId
            lblUniqueId.Text = If(Id > 0, "ID: " & Id, "")
            ' With no selection, or an ID of 0 or less, the preview and the ID label are cleared.
            If Id <= 0 Then
                rtfPreview.Clear()
                Exit Sub
            End If
            Dim Rec As DatabaseCsdsX.LyricsRecord = LyricsDatabase.GetRecByLyricsId(Id)
            Dim Rtf As String = LyricsTextFromLyricsRec(Rec, 1, PreviewFontSize, 1)
            ' The text built for the record passes through LyricsRtfConvertContents before it is
            ' given to the preview.
            LyricsRtfConvertContents(Rtf)
            rtfPreview.Rtf = Rtf
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If Not LoadDataIpFlag Then RefreshPreview()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        MeView(1)
    End Sub

    ''' <summary>Adds (LyricsId 0) or edits the lyrics; returns the LyricsId written, or 0.</summary>
    Friend Function MeItemEdit(ByVal LyricsId As Integer) As Integer
        Dim Rec As DatabaseCsdsX.LyricsRecord
        Try
            ' When the lookup for an existing ID returns a record with an ID of 0 or less, the
            ' edit ends with 0.
            If LyricsId > 0 Then
                Rec = LyricsDatabase.GetRecByLyricsId(LyricsId)
                If Rec.LyricsId <= 0 Then Return 0
            Else
                ' A new entry starts from the record returned for -1, with LyricsId set to 0 so
                ' the ID field starts empty.
                Rec = LyricsDatabase.GetRecByLyricsId(-1)
                Rec.LyricsId = 0
            End If
            ' The order of Values must match the eight labels below: index 0 is the ID, 6 the
            ' lyrics text and 7 the comments. The third array flags fields 6 and 7.
            Dim Values() As String = {If(Rec.LyricsId > 0, CStr(Rec.LyricsId), ""), Rec.Title, If(Rec.LyricsYear <> 0, CStr(Rec.LyricsYear), ""),
                                      Rec.LyricsBy, Rec.ComposedBy, Rec.RecordedBy, Rec.Text, Rec.Comments}
            ' ItemFieldsEdit changes Values in place; when it returns False, nothing is written
            ' and 0 is returned.
            If Not ItemFieldsEdit(Me, If(LyricsId > 0, "Edit Lyrics", "New Lyrics"),
                                  {"Lyrics ID", "Title", "Year", "Lyrics by", "Composed by", "Recorded by", "Lyrics", "Comments"},
                                  Values, {False, False, False, False, False, False, True, True}) Then Return 0
            If Values(1).Trim.Length = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("The lyrics need a title.")
                Return 0
            End If
            Dim NewId As Integer = NetMisc.ValInt32(Values(0))
            ' When adding, a typed positive ID that is already in use is refused; typing 12 while
            ' lyrics 12 exist shows a message and returns 0.
            If LyricsId <= 0 AndAlso NewId > 0 AndAlso LyricsDatabase.GetRecByLyricsId(NewId).LyricsId = NewId Then
                MyMsgBox2X.MyMsgBoxExclamation("Lyrics ID " & NewId & " is already in the database.")
                Return 0
            End If
            ' Only a new record takes the typed ID; an edit keeps its own LyricsId whatever is
            ' typed.
            If LyricsId <= 0 Then Rec.LyricsId = NewId
            Rec.Title = Values(1).Trim
            Rec.LyricsYear = NetMisc.ValInt32(Values(2))
            Rec.LyricsBy = Values(3).Trim
            Rec.ComposedBy = Values(4).Trim
            Rec.RecordedBy = Values(5).Trim
            ' Only trailing space is trimmed from the lyrics, so leading indentation on the first
            ' line survives.
            Rec.Text = Values(6).TrimEnd
            Rec.Comments = Values(7).Trim
            Rec.LastModified = Now
            LyricsDatabase.PutRec(Rec)
            ' Reloading selects the record just written.
            LoadData(Rec.LyricsId)
            Return Rec.LyricsId
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return 0
    End Function

    Private Sub MeItemDelete()
        Dim Id As Integer = SelectedLyricsId
        If Id <= 0 Then Exit Sub
        ' The zero-based position of the deleted row is taken before the delete, because its
        ' neighbour becomes the next selection.
        Dim Index As Integer = ListView1.SelectedIndices(0)
        If MyMsgBox2("Delete lyrics" & vbCrLf & vbCrLf & ListView1.SelectedItems(0).SubItems(1).Text & "  --  ID: " & Id & " ?",
                     MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, Text, MyMsgBox2X.MMB2.LYRICS) <> MsgBoxResult.Ok Then Exit Sub
        LyricsDatabase.DeleteByLyricsId(Id)
        Dim NextId As Integer = -1
        ' Picks the row below, or the row above when the deleted row was last. Deleting index 3 of
        ' 5 rows selects index 4, and deleting index 4 selects index 3. A lone row gives -1, so
        ' LoadData selects the first row if any rows remain.
        If ListView1.Items.Count > 1 Then NextId = CInt(ListView1.Items(If(Index + 1 < ListView1.Items.Count, Index + 1, Index - 1)).Tag)
        LoadData(NextId)
    End Sub

    ''' <summary>Selects the first lyrics (by title) whose title or text holds the search text.</summary>
    Private Sub MeFindText()
        Dim SearchStr As String = RegistryReadString(REG_SEARCHSTR, "")
        Dim ModifiedFlag As Boolean
        BigEditString("Find Text within Lyrics", SearchStr, 200, EnumBigEditIconIndex.TEXT, ModifiedFlag, 1, "Text to find")
        SearchStr = SearchStr.Trim
        ' The search runs only when BigEditString reports the text as modified and the text is not
        ' blank after trimming.
        If Not ModifiedFlag OrElse SearchStr.Length = 0 Then Exit Sub
        RegistryWriteString(REG_SEARCHSTR, SearchStr)
        ' Searching after the selected lyrics means a repeated search moves on to the next match.
        Dim Id As Integer = FindText(SearchStr, SelectedLyricsId)
        If Id > 0 Then
            LoadData(Id)
        Else
            MyMsgBox2X.MyMsgBoxExclamation("'" & SearchStr & "' was not found.")
        End If
    End Sub

    ''' <summary>
    ''' LyricsId of the next lyrics after AfterId (in title order, wrapping round) whose title or
    ''' text holds SearchStr; -1 when none does.
    ''' </summary>
    Friend Function FindText(ByVal SearchStr As String, ByVal AfterId As Integer) As Integer
        Dim Hits As New List(Of Integer)
        Dim AfterIndex As Integer = -1
        Dim rst As DAO.Recordset = LyricsDatabase.GetAllRecords(1)
        If rst Is Nothing Then Return -1
        Do While Not rst.EOF
            Dim Rec As DatabaseCsdsX.LyricsRecord = LyricsDatabase.LyricsRecFromRecordset(rst)
            ' AfterIndex becomes the number of hits found before the AfterId record, so the scan
            ' below starts at the first hit at or after it in title order. It stays -1 when
            ' AfterId is never met.
            If Rec.LyricsId = AfterId Then AfterIndex = Hits.Count
            ' Title and text are joined with a space and searched without regard to case.
            If (Rec.Title & " " & Rec.Text).IndexOf(SearchStr, StringComparison.OrdinalIgnoreCase) >= 0 Then Hits.Add(Rec.LyricsId)
            rst.MoveNext()
        Loop
        RecordsetClose(rst)
        If Hits.Count = 0 Then Return -1
        For I As Integer = 0 To Hits.Count - 1
            ' Suppose the hits are IDs 5, 9 and 14 in title order and AfterId is 9, so AfterIndex
            ' is 1. J = 1 gives 9, which equals AfterId, and then J = 2 returns 14. When AfterId
            ' comes after all hits, AfterIndex is 3 and J = 0 wraps round to 5.
            Dim J As Integer = (Math.Max(AfterIndex, 0) + I) Mod Hits.Count
            If Hits(J) <> AfterId Then Return Hits(J)
        Next I
        ' Reached only when every hit equals AfterId, that is, when the current lyrics are the
        ' only match, so they are returned.
        Return Hits(0)
    End Function

    Private Sub MeFindById()
        ' The prompt starts at the selected ID, or at 0 when nothing is selected.
        Dim Id As Integer = Math.Max(SelectedLyricsId, 0)
        Dim OkayFlag As Boolean
        AskInt32("Find by ID", "Lyrics ID", Id, OkayFlag, 1, Integer.MaxValue, 0)
        If Not OkayFlag Then Exit Sub
        ' The ID exists when the record fetched for it carries the same ID back.
        If LyricsDatabase.GetRecByLyricsId(Id).LyricsId = Id Then
            LoadData(Id)
        Else
            MyMsgBox2X.MyMsgBoxExclamation("Lyrics ID " & Id & " was not found.")
        End If
    End Sub

    Private Sub MeView(ByVal LyricsFormat As Integer)
        ' LyricsFormat is 0 from the text menu, 1 from the RTF menu and from a double-click, and 2
        ' from the HTML menu.
        If SelectedLyricsId > 0 Then LyricsViewByLyricsId(SelectedLyricsId, LyricsFormat)
    End Sub

    Private Sub MeClearContents()
        ' Clearing goes ahead only after OkayToClearDatabase returns True.
        If Not LastChanceRout.OkayToClearDatabase(Me, "Lyrics Database", MyMsgBox2X.MMB2.DATABASE, 0) Then Exit Sub
        LyricsDatabase.ClearContents()
        ' An ID of -1 selects nothing, so the list stays empty and the preview is cleared.
        LoadData(-1)
    End Sub

    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        MeItemEdit(0)
    End Sub
    Private Sub mnuEditItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditItem.Click
        If SelectedLyricsId > 0 Then MeItemEdit(SelectedLyricsId)
    End Sub
    Private Sub mnuDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        MeItemDelete()
    End Sub
    Private Sub mnuDatabaseProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabaseProperties.Click
        LyricsDatabase.ShowFileProperties()
    End Sub
    Private Sub mnuClearContents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearContents.Click
        MeClearContents()
    End Sub
    ''' <summary>
    ''' Handles both the File Close menu item and the Close button.
    ''' </summary>
    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click, cmdClose.Click
        Close()
    End Sub
    Private Sub mnuViewLyricsRtf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLyricsRtf.Click
        MeView(1)
    End Sub
    Private Sub mnuViewLyricsHtml_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLyricsHtml.Click
        MeView(2)
    End Sub
    Private Sub mnuViewLyricsTxt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLyricsTxt.Click
        MeView(0)
    End Sub
    Private Sub mnuColorsAndFonts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColorsAndFonts.Click
        LyricsEditStyleSheet()
    End Sub
    Private Sub mnuFindText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindText.Click
        MeFindText()
    End Sub
    Private Sub mnuFindByID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindByID.Click
        MeFindById()
    End Sub

End Class
