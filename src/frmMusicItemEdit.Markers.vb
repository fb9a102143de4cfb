''' <summary>
''' The music item editor: the markers of the item (slots 1 to NUM_MARKERS), shown in
''' GridMarkers and kept in MusicRecToEdit until OK writes the item.
''' </summary>
Partial Friend Class frmMusicItemEdit

    ''' <summary>
    ''' Backing table for GridMarkers. It is built on the first activation and stays Nothing until
    ''' then, so MeMarkersShow does nothing if it is called earlier.
    ''' </summary>
    Private MarkerTable As DataTable

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Activated and Shown both run this handler, and only the first one builds the grid. The
        ' flag is cleared before the Try, so a setup that fails is not tried again.
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        Try
            Dim Info As New clsGridDataInformation
            ' Index holds the marker slot number and is the unique-id column given to
            ' XtraGridCreateFromGridInfo, so grid selection and focus work in slot numbers.
            Info.ColumnAdd("Index", 40, -1, "", 129, "#")
            Info.ColumnAdd("Time", 80, -1, "", 2, "Time")
            Info.ColumnAdd("Name", 200, -1, "", 2, "Name")
            XtraGridInitGridView(GridMarkers, "MusicItemEditMarkers", 0, 0)
            MarkerTable = XtraGridCreateFromGridInfo(GridMarkers, Info, MainX.GifImageList, "Index")
            MeMarkersShow(-1)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Runs after the Try, so the title gets focus even when the grid setup failed.
        Misc.SetFocusTo(txtTitle)
    End Sub

    Private Sub MeMarkersShow(ByVal FocusIndex As Integer)
        If MarkerTable Is Nothing Then Exit Sub
        XtraGridPopulateBefore(GridMarkers, MarkerTable)
        With MusicRecToEdit
            If .MarkerSec IsNot Nothing Then
                ' Slot 0 is not used. The loop stops at whichever is smaller, NUM_MARKERS or the
                ' last array index, so a shorter array is never read past its end.
                For I As Integer = 1 To Math.Min(DatabaseCsdsX.NUM_MARKERS, .MarkerSec.Length - 1)
                    ' A slot counts as empty only when its time is 0 and its name is Nothing or
                    ' empty. A named marker at 0 seconds still gets a row, and rows keep their
                    ' slot numbers, so there can be gaps such as 1 and 4.
                    If .MarkerSec(I) = 0 AndAlso If(.MarkerName(I), "").Length = 0 Then Continue For
                    Dim Row As DataRow = MarkerTable.NewRow
                    Row("Index") = I
                    Row("Time") = MusicX.TimeInSecToStr(.MarkerSec(I), 0)
                    Row("Name") = .MarkerName(I)
                    MarkerTable.Rows.Add(Row)
                Next
            End If
        End With
        XtraGridPopulateAfter(GridMarkers, MarkerTable)
        If FocusIndex > 0 Then XtraGridSelectByUniqueId(GridMarkers, FocusIndex, 1)
        ' Re-runs the toolbar enabling for the newly filled grid.
        GridMarkers_Click(GridMarkers, EventArgs.Empty)
    End Sub

    ' Edit and delete need a marker.
    Private Sub GridMarkers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridMarkers.Click
        ' The focused row's unique id is its slot number, so 0 or less means no marker row has
        ' focus.
        Dim Any As Boolean = XtraGridGetUniqueIdOfFocusedRow(GridMarkers) > 0
        ToolbarRoutX.TbButtonEnable(ToolbarMarkers, TM(0), Any)
        ToolbarRoutX.TbButtonEnable(ToolbarMarkers, TM(1), Any)
        ToolbarRoutX.TbButtonEnable(ToolbarMarkers, TM(2), MarkerTable IsNot Nothing AndAlso MarkerTable.Rows.Count > 0)
    End Sub

    Private Sub ToolbarMarkers_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarMarkers.ItemClicked
        ' Read before any change, so MeMarkersShow can focus the same slot again afterwards.
        Dim I As Integer = XtraGridGetUniqueIdOfFocusedRow(GridMarkers)
        With MusicRecToEdit
            If .MarkerSec Is Nothing Then Exit Sub
            ' Any other tag falls to Case Else and leaves without marking the item modified.
            Select Case CInt(Val(e.ClickedItem.Tag))
                Case TM(0)
                    If I < 1 OrElse I > DatabaseCsdsX.NUM_MARKERS Then Exit Sub
                    Dim T As String = InputBox("Marker time (m:ss.ss)", Me.Text, MusicX.TimeInSecToStr(.MarkerSec(I), 0)).Trim
                    ' An empty time answer ends the edit with the slot unchanged.
                    If T.Length = 0 Then Exit Sub
                    .MarkerSec(I) = MusicX.StrToTimeInSec(T)
                    ' An empty answer here stores an empty name, and the new time has already been
                    ' stored.
                    .MarkerName(I) = InputBox("Marker name", Me.Text, .MarkerName(I)).Trim
                Case TM(1)
                    If I < 1 OrElse I > DatabaseCsdsX.NUM_MARKERS Then Exit Sub
                    ' Time 0 with an empty name is exactly what MeMarkersShow skips, so the row
                    ' disappears.
                    .MarkerSec(I) = 0
                    .MarkerName(I) = ""
                Case TM(2)
                    For K As Integer = 1 To Math.Min(DatabaseCsdsX.NUM_MARKERS, .MarkerSec.Length - 1)
                        .MarkerSec(K) = 0
                        .MarkerName(K) = ""
                    Next
                Case Else : Exit Sub
            End Select
        End With
        ' Reached only through the three button cases.
        UpdateLocalModifiedFlag(True)
        MeMarkersShow(I)
    End Sub

End Class
