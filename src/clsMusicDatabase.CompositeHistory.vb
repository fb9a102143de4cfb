Partial Friend Class clsMusicDatabase
    ''' <summary>
    ''' One slot a music UniqueId: the label id and number of that record (leading zeros dropped) and
    ''' whether its title says it is a vocal.
    ''' </summary>
    Private Structure ArrayUniqueIdToLabelRecord
        Dim Id As Integer
        Dim Number As String
        Dim VocalFlag As Boolean
    End Structure

    ''' <summary>
    ''' The filter buttons of the music windows: 1 to 3 clear the filter, open the filter editor
    ''' and show help; 4 to 13 are the user's filter buttons F1 to F10 (FilterButtonNthItemGet).
    ''' </summary>
    Private Const N_FIXED_FILTER_BUTTON As Integer = 3
    ''' <summary>
    ''' Private labels have ids 20000 up to this.
    ''' </summary>
    Private Const Limit2LabelId As Integer = 29999
    Private Const N_USER_FILTER_BUTTON As Integer = 10

    ''' <summary>
    ''' Makes the buttons "cmdFilterButton1" to "cmdFilterButton13" on Panel; MouseUp of each goes
    ''' to Handler (the window tells them apart by name).
    ''' </summary>
    Public Sub FilterButtonArrayInit(ByVal CurForm As Form, ByRef cmdFilterButton() As Button, ByVal Panel As Panel, _
                                     ByVal ToolTip1 As ToolTip, ByVal Handler As MouseEventHandler)
        Try
            ReDim cmdFilterButton(N_FIXED_FILTER_BUTTON + N_USER_FILTER_BUTTON)
            For I As Integer = 1 To cmdFilterButton.Length - 1
                cmdFilterButton(I) = New Button With {.Name = "cmdFilterButton" & I, .Height = 24, .UseVisualStyleBackColor = False}
                AddHandler cmdFilterButton(I).MouseUp, Handler
                Panel.Controls.Add(cmdFilterButton(I))
            Next
            cmdFilterButton(1).Text = "Clear"
            cmdFilterButton(2).Text = "Filter..."
            cmdFilterButton(3).Text = "Help"
            ToolTip1.SetToolTip(cmdFilterButton(1), "Clear the filter")
            ToolTip1.SetToolTip(cmdFilterButton(2), "Edit the filter")
            ToolTip1.SetToolTip(cmdFilterButton(3), "Help on filter buttons")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the user's filter buttons with their captions and colours (an unset one as "F1"
    ''' and so on) and lays all of them out in rows across Width; the panel takes their height.
    ''' </summary>
    Public Sub FilterButtonArrayUpdate(ByVal cmdFilterButton() As Button, ByVal Width As Integer, ByVal Panel As Panel, ByVal ToolTip1 As ToolTip)
        Try
            If cmdFilterButton Is Nothing Then Exit Sub
            Dim X As Integer = 4, Y As Integer = 2
            For I As Integer = 1 To cmdFilterButton.Length - 1
                Dim B As Button = cmdFilterButton(I)
                If I > N_FIXED_FILTER_BUTTON Then
                    Dim Rec As MusicDatabaseRoutX.MusicFilterRecordNew = FilterButtonNthItemGet(I - N_FIXED_FILTER_BUTTON)
                    Dim Caption As String = If(Rec.Caption, "")
                    B.Text = "F" & (I - N_FIXED_FILTER_BUTTON) & If(Caption.Length > 0, " " & Caption, "")
                    B.BackColor = If(Caption.Length > 0, Rec.ColorBackground, SystemColors.Control)
                    B.ForeColor = If(Caption.Length > 0, Rec.ColorForeground, SystemColors.GrayText)
                    ToolTip1.SetToolTip(B, If(Caption.Length > 0, Caption & "  " & If(Rec.ColumnFilterStr, ""), "Right-click to set this button to the current filter"))
                End If
                B.Width = TextRenderer.MeasureText(B.Text, B.Font).Width + 16
                If X > 4 AndAlso X + B.Width > Width - 4 Then
                    X = 4
                    Y += B.Height + 2
                End If
                B.Location = New Point(X, Y)
                X += B.Width + 2
            Next
            Panel.Height = Y + cmdFilterButton(1).Height + 2
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub FilterHelp()
        MyMsgBox2X.MyMsgBox2NoReturn("Clear clears the filter of the list." & vbCrLf & _
            "Filter... opens the filter editor." & vbCrLf & vbCrLf & _
            "F1 to F10 are your filter buttons: a click applies the filter kept in the button." & vbCrLf & _
            "Right-click a button to set it to the current filter, edit its caption or colours, clear it or swap it with another.", _
            MsgBoxStyle.Information, "Filter Buttons", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
    End Sub

    ''' <summary>
    ''' The names of the stored lists of ListType (the quick lists), in slots 1 and up, sorted.
    ''' </summary>
    Public Function ListGetListing(ByVal ListType As MusicX.EnumMusicListType) As String()
        Dim Names As New List(Of String)
        Try
            Dim Failed As Boolean
            Dim Rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, "ListTable", Failed)
            If Failed = False Then
                If Rs.RecordCount > 0 Then
                    Rs.MoveFirst()
                    Do Until Rs.EOF
                        If DatabaseRoutX.RsGet_Int16OrZero(Rs, LIST_LIST_TYPE) = ListType Then Names.Add(DatabaseRoutX.RsGet_TextOrEmpty(Rs, "Name").Trim)
                        Rs.MoveNext()
                    Loop
                End If
                DatabaseRout2X.RecordsetClose(Rs)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Names.Sort(StringComparer.OrdinalIgnoreCase)
        Names.Insert(0, "")
        Return Names.ToArray
    End Function

    ''' <summary>
    ''' The label table is empty: the labels are fetched from the web (web update window).
    ''' </summary>
    Private Sub MusicLabelsAutoUpdate()
        WebJobsX.WebUpdateShow(Form.ActiveForm)
    End Sub

    ''' <summary>
    ''' The tables of the music database were made for MUSIC_DATABASE_VERSION; a file of another
    ''' version is reported (there are no older layouts to convert from).
    ''' </summary>
    Private Sub UpgradeDatabaseToCurrentVersion()
        Try
            Dim VersionNo As Integer = DatabaseRoutVersionTable.MdbVersionTableGetVersion(dbs)
            If VersionNo <> MUSIC_DATABASE_VERSION Then
                DatabaseVersionMessageX.DatabaseIncorrectVersionMessage(DatabasePathname, "Music Database", VersionNo, MUSIC_DATABASE_VERSION, 0)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '---------------------------------------------------------------- composite history
    ' The plays of music items at dances (table NewHistory: id, MusicId, LastPlayed, DanceName).

    Public Function MusicCompositeHistoryScanBegin() As DAO.Recordset
        Dim Failed As Boolean
        Dim Rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_COMPOSITE_HISTORY, Failed)
        If Failed Then Return Nothing
        If Rs.RecordCount > 0 Then Rs.MoveFirst()
        Return Rs
    End Function

    Public Sub MusicCompositeHistoryScanEnd(ByRef Rs As DAO.Recordset)
        If Rs IsNot Nothing Then DatabaseRout2X.RecordsetClose(Rs)
    End Sub

    ''' <summary>
    ''' The play at the current row, with the title, label and number of its music item.
    ''' </summary>
    Friend Function MusicCompositeHistoryRecordsetRead(ByRef Rs As DAO.Recordset) As DatabaseCsdsX.MusicCompositeHistoryRecord
        Dim R As New DatabaseCsdsX.MusicCompositeHistoryRecord
        R.Initialize()
        R.CompositeHistoryId = DatabaseRoutX.RsGet_Int32OrNegOne(Rs, COMPOSITE_HISTORY_COMPOSITE_HISTORY_ID)
        R.MusicUniqueId = DatabaseRoutX.RsGet_Int32OrNegOne(Rs, COMPOSITE_HISTORY_MUSIC_UNIQUE_ID)
        R.TimeLastPlayed = DatabaseRoutX.RsGet_Date(Rs, COMPOSITE_HISTORY_LAST_PLAYED)
        R.DanceName = DatabaseRoutX.RsGet_TextOrEmpty(Rs, COMPOSITE_HISTORY_DANCE_NAME)
        Dim Found As Boolean
        Dim M As DatabaseCsdsX.MusicRecord = RecordReadByUniqueId(R.MusicUniqueId, Found, 0)
        If Found Then
            R.Title = M.Title
            R.LabelId = M.LabelId
            R.LabelNumber = M.LabelNumber
        End If
        Return R
    End Function

    ''' <summary>
    ''' Adds a play of the music item now, at DanceName ("" when no dance is open).
    ''' </summary>
    Public Sub MusicCompositeHistoryAdd(ByVal MusicUniqueId As Integer, ByVal DanceName As String)
        Dim Rs As DAO.Recordset = Nothing
        Try
            Dim Failed As Boolean
            Rs = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_COMPOSITE_HISTORY, Failed)
            If Failed Then Exit Sub
            Rs.AddNew()
            DatabaseRoutX.RsUpdate_Int32(Rs, COMPOSITE_HISTORY_MUSIC_UNIQUE_ID, MusicUniqueId)
            DatabaseRoutX.RsUpdate_Date(Rs, COMPOSITE_HISTORY_LAST_PLAYED, Now)
            DatabaseRoutX.RsUpdate_Text(Rs, COMPOSITE_HISTORY_DANCE_NAME, DanceName)
            Rs.Update()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        MusicCompositeHistoryScanEnd(Rs)
        If MusicCompositeHistoryLoadedFlag Then FormMusicCompositeHistory.LoadData(-1, 0)
    End Sub

    Public Function MusicCompositeHistoryGetNRec() As Integer
        Return DatabaseRout2X.DbTableRecordCount(dbs, TABLE_COMPOSITE_HISTORY, COMPOSITE_HISTORY_COMPOSITE_HISTORY_ID, "")
    End Function

    Public Sub MusicCompositeHistoryClear()
        DatabaseRout2X.TableClearContents(dbs, TABLE_COMPOSITE_HISTORY)
    End Sub

    ''' <summary>
    ''' Deletes the plays whose row id is in the array (slots 1 and up); Keep decides for the
    ''' others by their (MusicId, DanceName) key. Returns how many were deleted.
    ''' </summary>
    Private Function MeCompositeHistoryDelete(ByVal Ids As HashSet(Of Integer), ByVal ByDanceFlag As Boolean, ByVal DuplicatesFlag As Boolean) As Integer
        Dim N As Integer = 0
        Try
            ' With DuplicatesFlag the most recent play per key is found first, and every other
            ' play of that key goes.
            Dim Newest As New Dictionary(Of String, Integer)
            If DuplicatesFlag Then
                Dim NewestDate As New Dictionary(Of String, Date)
                Dim R0 As DAO.Recordset = MusicCompositeHistoryScanBegin()
                If R0 Is Nothing Then Return 0
                Do Until R0.EOF
                    Dim Key As String = MeCompositeKey(R0, ByDanceFlag)
                    Dim D As Date = DatabaseRoutX.RsGet_Date(R0, COMPOSITE_HISTORY_LAST_PLAYED)
                    If Not NewestDate.ContainsKey(Key) OrElse D > NewestDate(Key) Then
                        NewestDate(Key) = D
                        Newest(Key) = DatabaseRoutX.RsGet_Int32OrNegOne(R0, COMPOSITE_HISTORY_COMPOSITE_HISTORY_ID)
                    End If
                    R0.MoveNext()
                Loop
                MusicCompositeHistoryScanEnd(R0)
            End If
            Dim Rs As DAO.Recordset = MusicCompositeHistoryScanBegin()
            If Rs Is Nothing Then Return 0
            Do Until Rs.EOF
                Dim Id As Integer = DatabaseRoutX.RsGet_Int32OrNegOne(Rs, COMPOSITE_HISTORY_COMPOSITE_HISTORY_ID)
                Dim Gone As Boolean = If(DuplicatesFlag, Newest(MeCompositeKey(Rs, ByDanceFlag)) <> Id, Ids.Contains(Id))
                If Gone Then
                    Rs.Delete()
                    N += 1
                End If
                Rs.MoveNext()
            Loop
            MusicCompositeHistoryScanEnd(Rs)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return N
    End Function

    Private Function MeCompositeKey(ByVal Rs As DAO.Recordset, ByVal ByDanceFlag As Boolean) As String
        Return DatabaseRoutX.RsGet_Int32OrNegOne(Rs, COMPOSITE_HISTORY_MUSIC_UNIQUE_ID) & _
            If(ByDanceFlag, vbTab & DatabaseRoutX.RsGet_TextOrEmpty(Rs, COMPOSITE_HISTORY_DANCE_NAME).ToUpper, "")
    End Function

    Public Sub MusicCompositeHistoryRemoveSeveralItems(ByVal ArrayId() As Integer)
        If ArrayId Is Nothing Then Exit Sub
        MeCompositeHistoryDelete(New HashSet(Of Integer)(ArrayId.Skip(1)), False, False)
    End Sub

    ''' <summary>
    ''' Keeps only the most recent play of each item at each dance.
    ''' </summary>
    Public Sub MusicCompositeHistoryRemoveDuplicates(ByRef RemovedCount As Integer)
        RemovedCount = MeCompositeHistoryDelete(Nothing, True, True)
    End Sub

    ''' <summary>
    ''' Keeps only the most recent play of each item, at whatever dance.
    ''' </summary>
    Public Sub MusicCompositeHistoryRemoveAllButMostRecent(ByRef RemovedCount As Integer)
        RemovedCount = MeCompositeHistoryDelete(Nothing, False, True)
    End Sub

End Class
