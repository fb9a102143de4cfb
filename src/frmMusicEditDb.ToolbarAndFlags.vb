Option Explicit On

Imports System.Threading
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils

Partial Friend Class frmMusicEditDb
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each TB(n) given to a button here is the key Toolbar1_ItemClicked dispatches on. Changing an
    ''' index means changing its branch there too. Popup menu icons below reuse the same image
    ''' numbers as their toolbar counterparts, for example Edit with 8 and Remove from database with
    ''' 56.
    ''' </summary>
    Private Sub ToolbarInitialize()
        Try
            'initialize the toolbar
            Call ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)

            '   ADD
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(0), 70, "Add new music file(s)  (Ctrl+N)", mnuAdd)
            '   EDIT
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(1), 8, "Edit item  (Ctrl+E)", mnuEditItem)
            '   DELETE
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(2), 56, "Remove item from database  (Ctrl+D)", mnuRemoveItemFromDatabase)
            '   REMOVE FROM GRID
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(20), 98, "Remove item from grid", mnuRemoveItemFromGrid)
            '   RESTORE GRID
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(22), 97, "Refresh grid (restore items removed from grid)", mnuRefreshGrid)
            '   PROPERTIES
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(13), 46, "Properties of item", mnuProperties)
            '   SEPARATOR
            Call ToolbarRoutX.TbSep(Toolbar1)
            '   TEST CSDS MUSIC PLAYER
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(4), 22, "CSDS Music Player  (Ctrl+M)", mnuMusicPlayer)
            '   TEST LOOP
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(3), 94, "Test loop", mnuMusicTestLoop)
            '   SEPARATOR
            Call ToolbarRoutX.TbSep(Toolbar1)
            '   ADD TO MUSIC QUEUE
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(14), 168, "Add item to Music Queue", mnuAddItemToMusicQueue)
            '   ADD TO QUICK LIST
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(15), 42, "Add item to Music Quick List  (Alt+Q)", mnuAddItemToQuickList)
            '   ADD ALL TO QUICK LIST
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(16), 43, "Add all items in grid to Music Quick List", mnuAddGridToQuickList)
            '   SEPARATOR
            Call ToolbarRoutX.TbSep(Toolbar1)
            '   VIEW CUE SHEET
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(18), 38, "View Cue Sheet  (Ctrl+C)", mnuViewCueSheet)
            '   VIEW LYRICS
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(19), 39, "View Lyrics  (Ctrl+V)", mnuViewLyrics)
            '   SEPARATOR
            Call ToolbarRoutX.TbSep(Toolbar1)
            '   MUSIC QUICK LIST
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(6), 41, "Music Quick List", mnuMusicQuickList)
            '   MUSIC HISTORY LIST
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(7), 44, "Music History List  (Ctrl+H)", mnuMusicHistoryList)
            '   SQUARE CUE SHEET DATABASE
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(8), 154, "Square Dance Cue Sheet Database  (Ctrl+G)", mnuSquareCueSheetDatabase)
            '   ROUND CUE SHEET DATABASE
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(9), 156, "Round Dance Cue Sheet Database", mnuRoundCueSheetDatabase)
            '   LYRICS DATABASE
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(10), 155, "Lyrics Database", mnuLyricsDatabase)
            '   MUSIC SPECIAL EVENTS
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(11), 163, "Music Special Events", mnuMusicSpecialEvents)
            '   MUSIC QUEUE
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(12), 167, "Music Queue  (Ctrl+I)", mnuMusicQueue)
            '   SETTINGS
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(5), 29, "Preferences...", mnuSettings)
            '   SEPARATOR
            Call ToolbarRoutX.TbSep(Toolbar1)
            '   FLAGS EDIT
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(17), 95, "Edit Genre Flags...", mnuFlagsEdit)
            '   SEPARATOR
            Call ToolbarRoutX.TbSep(Toolbar1)
            '   FIND BY ID
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(21), 193, "Find by ID", mnuFindByID)
            '   SEPARATOR
            Call ToolbarRoutX.TbSep(Toolbar1)
            '   CUSTOMIZE GRID
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(23), 87, "Customize grid", mnuGridCustomize)
            '   SEPARATOR
            Call ToolbarRoutX.TbSep(Toolbar1)
            '   HELP
            Call ToolbarRoutX.TbAdd(Toolbar1, TB(24), 232, "Help")
            ' Help is added without a menu item, so its only route is the TB(24) branch in
            ' Toolbar1_ItemClicked.
            Call ToolbarRoutX.TbButtonStyle(Toolbar1, TB(24), "Help", 65)

            'Right justify the toolbar buttons after this point
            Call ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)

            'MAIN MENU ICONS
            'File
            Call SetPictureRout.MenuSetIcon(mnuRenameMusicFile, 90)
            Call SetPictureRout.MenuSetIcon(mnuFileSaveChanges, 16)
            Call SetPictureRout.MenuSetIcon(mnuDatabaseProperties, 228)
            Call SetPictureRout.MenuSetIcon(mnuMusicLabels, 239)
            Call SetPictureRout.MenuSetIcon(mnuClose, 117)

            'POPUP MENU ICONS
            Call SetPictureRout.MenuSetIcon(mnuPopupComments, 152)
            Call SetPictureRout.MenuSetIcon(mnuPopupRating, 225)
            Call SetPictureRout.MenuSetIcon(mnuPopupFlags, 95)
            Call SetPictureRout.MenuSetIcon(mnuPopupEdit, 8)
            Call SetPictureRout.MenuSetIcon(mnuPopupRemoveFromGrid, 98)
            Call SetPictureRout.MenuSetIcon(mnuPopupRemoveFromDatabase, 56)
            Call SetPictureRout.MenuSetIcon(mnuPopupProperties, 46)
            Call SetPictureRout.MenuSetIcon(mnuPopupQuickListAdd, 42)
            Call SetPictureRout.MenuSetIcon(mnuPopupMusicQueueAdd, 168)
            Call SetPictureRout.MenuSetIcon(mnuPopupPlay, 48)
            Call SetPictureRout.MenuSetIcon(mnuPopupRenameMusicFile, 90)
            Call SetPictureRout.MenuSetIcon(mnuPopupTestLoop, 94)

            Call SetPictureRout.MenuSetIcon(mnuGridReport, 109)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuViewCueSheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewCueSheet.Click
        Call MeViewCueSheet()
    End Sub
    Private Sub mnuViewLyrics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewLyrics.Click
        Call MeViewLyrics()
    End Sub
    Private Sub panelCurrentItem_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles panelCurrentItem.MouseUp
        ' A right click on the current-item panel opens the same context menu as the grid.
        If eventArgs.Button = MouseButtons.Right Then
            ContextMenuGrid.Show(panelCurrentItem, eventArgs.Location)
        End If
    End Sub
    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' The static flag ignores a toolbar click that arrives while an earlier action is still
        ' running. Actions here show dialogs or pump messages, so a second click could otherwise
        ' re-enter a handler. It is reset after the Try block, so an exception does not leave the
        ' toolbar blocked.
        Static Semaphore As Boolean = False

        If Semaphore Then Exit Sub
        Semaphore = True

        Try
            ' The Tag carries the TB key assigned in ToolbarInitialize. Each branch below must
            ' test the same TB index that was paired with its menu there, or the button runs the
            ' wrong action.
            Dim TKey As Double = Val(eventArgs.ClickedItem.Tag)
            If TKey = TB(0) Then
                Call MeAdd()
            ElseIf TKey = TB(1) Then
                Call MeEditItem()
            ElseIf TKey = TB(2) Then
                Call MeRemoveFromDatabase()
            ElseIf TKey = TB(3) Then
                Call MeTestLoop()
            ElseIf TKey = TB(4) Then
                Call MusicX.MusicPlayerSetFocus()
            ElseIf TKey = TB(5) Then
                Call MeSettings()
            ElseIf TKey = TB(6) Then
                Call MusicQuickListRoutX.QuickListShow()
            ElseIf TKey = TB(7) Then
                Call MusicHistoryListRoutX.MusicHistoryShow()
            ElseIf TKey = TB(8) Then
                Call CueSheetsX.CueSheetDatabaseShow()
            ElseIf TKey = TB(9) Then
                Call RoundCueRoutX.RoundCueDatabaseShow()
            ElseIf TKey = TB(10) Then
                Call LyricsX.LyricsDatabaseShow()
            ElseIf TKey = TB(11) Then
                Call MusicX.MusicSpecialEventsShow()
            ElseIf TKey = TB(12) Then
                Call MusicX.MusicQueueShow()
            ElseIf TKey = TB(13) Then
                Call MeProperties()
            ElseIf TKey = TB(14) Then
                Call MeMusicQueueAdd()
            ElseIf TKey = TB(15) Then
                Call MeQuickAdd()
            ElseIf TKey = TB(16) Then
                Call MeQuickAddAll()
            ElseIf TKey = TB(17) Then
                Call FlagsEdit(False)
            ElseIf TKey = TB(18) Then
                Call MeViewCueSheet()
            ElseIf TKey = TB(19) Then
                Call MeViewLyrics()
            ElseIf TKey = TB(20) Then
                Call MeRemoveFromGrid()
            ElseIf TKey = TB(22) Then
                Call MeRefresh()
            ElseIf TKey = TB(21) Then
                Call MeFindById()
            ElseIf TKey = TB(23) Then
                Call MeGridCustomize()
            ElseIf TKey = TB(24) Then
                Call MeHelp()
            End If
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Semaphore = False
    End Sub

    Private Function MusicRecFromCurrentRow() As DatabaseCsdsX.MusicRecord
        'returns current row or the default record if there is an error

        Dim rc As Boolean

        Try
            If XtraGridRout1X.XtraGridFocusedRowIsLeafNode(GridControl1) Then
                Dim UniqueId As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)

                ' rc False, or a focused row that is not a leaf such as a group row, falls through
                ' to the empty record below.
                MusicRecFromCurrentRow = Csds2X.EditMusicDatabase.RecordReadByUniqueId(UniqueId, rc, 1)
                If rc Then Exit Function
            End If

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

        'some kind of error
        MusicRecFromCurrentRow = Nothing
        ' This record comes back on any failure. Callers test its UniqueId rather than catching an
        ' error.
        With MusicRecFromCurrentRow
            .Initialize()
        End With
    End Function
    Private Sub MeViewCueSheet()
        Try
            Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
            ' MusicRecFromCurrentRow signals no usable row by a record whose UniqueId is 0 or
            ' less. Every caller must make this check before using the record.
            If MusicRec.UniqueId <= 0 Then Exit Sub

            Call MusicX.MusicDocumentView(MusicRec.CueSheetPathname.Trim, MusicRec.Title.Trim, MusicX.EnumDocViewType.SquareCue, 0)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeViewLyrics()
        Try
            'if current focus is on the find panel, put the text in the clipboard into the find panel
            'this mimics what happens when you press ctrl+v while in the panel
            If XtraGridRout1X.XtraGridFindPanelHasFocus(Me, GridControl1) Then
                XtraGridRout1X.XtraGridFindPanelTextPut(GridControl1, Clipboard.GetText)
                Exit Sub
            End If

            Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
            If MusicRec.UniqueId <= 0 Then Exit Sub
            Call MusicX.MusicDocumentView(MusicRec.LyricsPathname.Trim, MusicRec.Title.Trim, MusicX.EnumDocViewType.Lyrics, 0)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeProperties()
        Try
            Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
            If MusicRec.UniqueId <= 0 Then Exit Sub

            Call MusicX.MusicPropertiesShow(MusicRec, False)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub SetChangesMadeFlag(ByVal NewBoolVal As Boolean)
        Try
            ' Returning early when the state is unchanged avoids resetting the caption and the
            ' menu on every call. The asterisk marks unsaved changes.
            If NewBoolVal = ChangesMadeFlag Then Exit Sub
            ChangesMadeFlag = NewBoolVal

            If ChangesMadeFlag Then
                Me.Text = "Edit Music Database *"
            Else
                Me.Text = FORM_CAPTION_STR
            End If

            'enable save changes option in file menu
            mnuFileSaveChanges.Enabled = ChangesMadeFlag
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MusicEditDbAddRecord(ByRef MusicRec As DatabaseCsdsX.MusicRecord, ByVal OptionMask As Short)
        Try
            Dim QuickListNewItem As Short
            Dim RC As Boolean

            ' Bit 0 of OptionMask decides whether the new item is also added to the quick list.
            ' Other bits are not read here.
            If OptionMask And 1 Then
                QuickListNewItem = 1
            Else
                QuickListNewItem = 0
            End If

            Call Csds2X.EditMusicDatabase.AddNewItem(MusicRec, RC, QuickListNewItem)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeGridSetFocus()
        Call Misc.SetFocusTo(GridControl1)
        ' Pending messages are processed so the focus change takes effect before the form is
        ' brought to the front.
        Call NetMisc.DoEvents()
        Me.BringToFront()
    End Sub
    Private Sub ModifyGenreFlags(ByVal ModificationType As Integer)
        'ModificationType: 
        '       1) 0 -- ask user which flags to clear
        '       2) 1 -- ask user which flags to set
        Dim ChangeMade As Boolean
        Dim AllRecs As Boolean
        Dim FM As Short
        ' Indexes 1 to 6 hold the six flag masks and index 0 is not used. Each loop below runs 1
        ' To 6 for that reason.
        Dim ChangeMask() As Short = New Short(6) {}
        Dim NewMask() As Short = New Short(6) {}
        Dim RecMask() As Short = New Short(6) {}
        Dim DoObjectNameProper As String = String.Empty
        Dim DoObjectNameVerbLowerCase As String = String.Empty
        Dim DoObjectNameVerbProper As String = String.Empty

        Try
            'figure out text to use for asking what flags to clear/set
            Select Case ModificationType
                Case 0 'clear genre flags
                    DoObjectNameProper = "Clear Genre Flag(s)"
                    DoObjectNameVerbProper = "Clear"
                    DoObjectNameVerbLowerCase = "CLEAR"
                Case 1 'set genre flags
                    DoObjectNameProper = "Set Genre Flag(s)"
                    DoObjectNameVerbProper = "Set"
                    DoObjectNameVerbLowerCase = "SET"
            End Select


            'ask user if they want to do all records or selected records
            'do flag muliple modification
            Dim FC As New frmMusicMultipleClearOrSet()
            FC.FormCaption = "Genre Flags - " & DoObjectNameVerbProper
            FC.FormCaption = DoObjectNameProper
            FC.FrameCaption = DoObjectNameVerbProper & " one or more genre flags within"
            FC.ShowDialog()
            Dim RC As MsgBoxResult = FC.ReturnValue
            AllRecs = FC.AllRecordsFlag
            FC = Nothing
            If RC <> MsgBoxResult.Ok Then Exit Sub


            'ask user what flags to clear/set
            Dim FF As frmMusicItemFlags = New frmMusicItemFlags()
            FF.ItemTitle = "Select genre flags to " & DoObjectNameVerbLowerCase
            ' The dialog starts with no flags ticked, so only flags the user picks are cleared or
            ' set.
            For FM = 1 To 6
                FF.FlagMask(FM) = 0
            Next FM
            FF.ShowDialog()
            RC = FF.ReturnValue
            If RC = MsgBoxResult.Ok Then
                For FM = 1 To 6
                    ' ChangeMask is filled only when the dialog returns OK. On cancel the Sub
                    ' exits before any record is touched.
                    ChangeMask(FM) = FF.FlagMask(FM)
                Next FM
            End If
            FF = Nothing
            If RC <> MsgBoxResult.Ok Then Exit Sub


            'clear the selected flags in all records not already cleared
            Dim rs As dao.Recordset
            Dim FieldsChangedCount As Integer
            Dim I0 As Integer
            Dim CL1 As String
            Dim I1 As Integer
            Dim SC As Integer
            Dim ThisRecord As DatabaseCsdsX.MusicRecord
            Dim SelRowHandle() As Integer
            Dim SelRows As Integer
            Dim RowIndex As Integer
            Dim SelectedRow As Boolean
            Dim ProgressCaption As String

            'begin
            ProgressCaption = String.Empty

            'initialize counters
            I0 = 0

            'initialize progress screen
            Select Case ModificationType
                Case 0
                    ProgressCaption = "Clearing Genre Flag(s)..."
                Case 1
                    ProgressCaption = "Setting Genre Flag(s)..."
            End Select

            'initialize progress screen
            Call IpBegin(ProgressCaption, "", 0, False)
            ' The gauge runs over every database record, not just the selected ones, because the
            ' scan below visits them all.
            InProgressControl1.GaugeMaxValue = Csds2X.EditMusicDatabase.NRec
            InProgressControl1.GaugeVisible = True

            'count number of selected grid rows, if selected rows were specified
            If Not AllRecs Then
                SelRowHandle = XtraGridRout1X.XtraGridGetArrayUniqueId(GridControl1, 0, "ID")
                ' The id array is searched from index 1, so its last usable index is Length - 1. A
                ' match is reported as an index above 0.
                SelRows = SelRowHandle.Length - 1
            Else
                ' When all records are chosen the array is never searched; it is only given a
                ' size.
                SelRowHandle = New Integer(0) {}
            End If


            'loop thru each item in the database 
            FieldsChangedCount = 0 'number of records changed
            rs = Csds2X.EditMusicDatabase.ScanBegin(0, False)
            Do Until rs.EOF

                'read next record
                ThisRecord = Csds2X.EditMusicDatabase.RecordsetRead(rs, 0)

                'check to see if record is in selected rows
                If AllRecs Then
                    SelectedRow = True
                Else
                    RowIndex = ArraySearchX.IndexOfValueInInt32Array(ThisRecord.UniqueId, SelRowHandle, 1, SelRows)
                    SelectedRow = RowIndex > 0
                End If

                If SelectedRow Then
                    'get a mask of genre flags
                    For I1 = 1 To 6
                        RecMask(I1) = ThisRecord.FlagMask(I1)
                    Next I1

                    'clear the flags
                    If ModificationType = 0 Then
                        For I1 = 1 To 6
                            ' Clearing keeps every bit of the record not chosen in ChangeMask.
                            ' Example: RecMask 5 (0101) with ChangeMask 4 (0100) gives 1 (0001).
                            NewMask(I1) = CShort(RecMask(I1) And (Not ChangeMask(I1)))
                        Next I1
                    Else
                        For I1 = 1 To 6
                            ' Setting adds the chosen bits. Example: 1 Or 4 gives 5.
                            NewMask(I1) = CShort(RecMask(I1) Or ChangeMask(I1))
                        Next I1
                    End If

                    'see if any flags actually changed
                    ChangeMade = False
                    ' Only records whose mask really changes are written and counted. Clearing a
                    ' flag that is already clear does not appear in the summary.
                    For SC = 1 To 6
                        If RecMask(SC) <> NewMask(SC) Then
                            ChangeMade = True
                            Exit For
                        End If
                    Next SC

                    'write new value
                    If ChangeMade Then
                        'add 1 to field changed count for summary message
                        FieldsChangedCount = FieldsChangedCount + 1

                        'update the record read with new flag mask
                        For FM = 1 To 6
                            ThisRecord.FlagMask(FM) = NewMask(FM)
                        Next FM

                        'update the record
                        Call Csds2X.EditMusicDatabase.RecordsetWrite(rs, ThisRecord, False)

                    End If
                End If


                'go to the next record
                rs.MoveNext()

                'update gauge value
                I0 = I0 + 1
                InProgressControl1.GaugeValue = I0

            Loop

            'finished with scan
            Call Csds2X.EditMusicDatabase.ScanEnd(rs)

            'finished
            Call IpEnd()

            'if any fields changed, update grids and set changes made flag
            If FieldsChangedCount > 0 Then
                ' The grid is rebuilt only when something was written, since a reload redraws the
                ' whole grid.
                Call LoadData()
                Call SetChangesMadeFlag(True)
            End If

            'show summary
            CL1 = PluralX.Plural(FieldsChangedCount, "change", 512) & "made."
            Call MyMsgBox2X.MyMsgBox2NoReturn(CL1, MsgBoxStyle.Information, DoObjectNameProper, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeRemoveFromGrid()
        Try
            If Not XtraGridRout1X.XtraGridFocusedRowIsLeafNode(GridControl1) Then Exit Sub

            'get unique id of next/prev row to refocus on after removal of "current" grid row
            Dim UniqueIdAfterRemove As Integer = XtraGridRout1X.XtraGridUniqueIdAfterDelete(GridControl1)

            'get the removed unique id
            Dim RemoveUniqueId As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)

            'add to global array
            RemovedIdCount = RemovedIdCount + 1
            ' The array is used from index 1, and the extra element keeps one spare slot past the
            ' last id. This only hides the row in the grid: the database record is untouched, and
            ' Refresh grid brings it back.
            ReDim Preserve RemovedIdArray(RemovedIdCount + 1)
            RemovedIdArray(RemovedIdCount) = RemoveUniqueId

            'refresh grid
            GridControl1.RefreshDataSource()

            'refocus on next/prev row after removal of "current" grid row
            Call XtraGridRout1X.XtraGridSetRowFocusByUniqueId(GridControl1, UniqueIdAfterRemove)
            AfterNavigate()

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Sub PositionNowPlaying()
        Dim x As Integer
        Dim y As Integer
        Try
            With MusicControl1
                ' This centres the now-playing control under MusicControl1, with its left edge
                ' held at 16 or more. Example: Left 10, Width 200 and a control 300 wide give 10 +
                ' (-100) \ 2 = -40, which is raised to 16.
                x = .Left + (.Width - NowPlayingControl1.Width) \ 2
                If x < 16 Then x = 16
                y = .Top + .Height
            End With
            ' Only X and Y are applied, so the zero width and height passed here are ignored.
            NowPlayingControl1.SetBounds(x, y, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Sub MeEditComments()
        Try
            ' Editing is refused while grid data is loading, because the focused row may not match
            ' the data yet.
            If LoadDataIpFlag Then Exit Sub
            If Not XtraGridRout1X.XtraGridFocusedRowIsLeafNode(GridControl1) Then Exit Sub

            'get current grid row values
            '   Title and record id string
            Dim Title As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, "Title")
            Dim MusicLabel As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, "Label")
            Dim LabelNum As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, "LabelNum")
            Dim CurrentComments As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, "Comments")
            Dim CaptionString As String = Title & MusicX.MusicGetLabelAndRecStr(MusicLabel, LabelNum)

            Dim RC As Boolean
            Call EditTextX.EditText("Edit comments", CaptionString, CurrentComments, -1, RC, EditTextX.EnumEditTextIconIndex.COMMENTS, "", 10)
            ' A False RC means the edit was cancelled, and nothing is written.
            If Not RC Then Exit Sub

            'write new comments to db

            'get music record from focused grid row
            Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
            If MusicRec.UniqueId <= 0 Then Exit Sub

            Call UpdateField(MusicRec.UniqueId, "Comments", CurrentComments, 0)

            'set focus to current row
            MusicRec = MusicRecFromCurrentRow()
            Call RowFocus()

            ' The player is updated only when the edited song is the one currently loaded from
            ' this editor.
            If MusicRec.UniqueId = MpEditDbCurrentUniqueId Then
                CSDS1.MusicToLoadRec = CopyOfMusicRecord(MusicRec)
                If MusicPlayerLoadedFlag Then FormMusicPlayer.UpdateComments()
            End If

            Call Misc.SetFocusTo(GridControl1)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Sub MeEditPreviewText()
        Try
            If LoadDataIpFlag Then Exit Sub
            If Not XtraGridRout1X.XtraGridFocusedRowIsLeafNode(GridControl1) Then Exit Sub

            'get current grid row values
            '   title
            Dim Title As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, "Title")
            '   record id string
            Dim MusicLabel As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, "Label")
            Dim LabelNum As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, "LabelNum")
            Dim CaptionString As String = Title & MusicX.MusicGetLabelAndRecStr(MusicLabel, LabelNum)
            '   current preview text
            Dim CurrentText As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, "PreviewText")

            Dim RC As Boolean
            Call BigEditX.BigEditString("Edit preview text", CurrentText, -1, BigEditX.EnumBigEditIconIndex.NOTE, RC, 0, CaptionString)
            If Not RC Then Exit Sub

            'get music record from focused grid row
            Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
            If MusicRec.UniqueId <= 0 Then Exit Sub

            'save to database
            Call UpdateField(MusicRec.UniqueId, "PreviewText", CurrentText, 0)

            'set focus to current row
            MusicRec = MusicRecFromCurrentRow()
            Call RowFocus()

            ' This applies only to the song currently loaded from this editor.
            If MusicRec.UniqueId = MpEditDbCurrentUniqueId Then
                CSDS1.MusicToLoadRec = CopyOfMusicRecord(MusicRec)
                If MusicPlayerLoadedFlag Then FormMusicPlayer.UpdatePreview()
            End If

            Call Misc.SetFocusTo(GridControl1)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeConvertRelative()
        Try
            Dim UL As String
            Dim OL As String

            Dim MusicRec As DatabaseCsdsX.MusicRecord
            Dim SCT As Integer = 0
            Dim CRT As Integer = 0
            Dim LRT As Integer = 0
            Dim ChangeMade As Boolean
            Dim RC As MsgBoxResult
            Dim GridCounter As Integer
            Dim row1 As dao.Recordset

            Dim OldMusicFolder As String = CSDS1.Mp3Folder
            ' The trailing backslash makes only whole folder names match. With C:\Music set, a
            ' path in C:\Music2 is not stripped. An empty setting gets no backslash and is skipped
            ' below, because StartsWith("") would match and count every record.
            If OldMusicFolder.Length > 0 Then OldMusicFolder = OldMusicFolder & "\"
            OldMusicFolder = FileRoutX.SingleSlashes(OldMusicFolder)

            Dim OldCueSheetFolder As String = CSDS1.CueSheetFolder
            If OldCueSheetFolder.Length > 0 Then OldCueSheetFolder = OldCueSheetFolder & "\"
            OldCueSheetFolder = FileRoutX.SingleSlashes(OldCueSheetFolder)

            Dim OldLyricsFolder As String = CSDS1.LyricsFolder
            If OldLyricsFolder.Length > 0 Then OldLyricsFolder = OldLyricsFolder & "\"
            OldLyricsFolder = FileRoutX.SingleSlashes(OldLyricsFolder)

            OL = "This procedure removes" & vbCrLf & _
                 Space(5) & "1) '" & OldMusicFolder & "' from all music file pathnames;" & vbCrLf & "and" & vbCrLf & _
                 Space(5) & "2) '" & OldCueSheetFolder & "' from all cue sheet file pathnames;" & vbCrLf & "and" & vbCrLf & _
                 Space(5) & "3) '" & OldLyricsFolder & "' from all lyric file pathnames." & vbCrLf & vbCrLf & _
                 "Do you want to continue?"
            RC = MyMsgBox2X.MyMsgBox2(OL, vbOKCancel Or vbQuestion Or vbDefaultButton2, "Convert to Relative", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            If RC <> MsgBoxResult.Ok Then Exit Sub

            'initialize progress screen
            Call IpBegin("Converting to Relative folder names...", "", 0, False)
            InProgressControl1.GaugeMaxValue = Csds2X.EditMusicDatabase.NRec
            InProgressControl1.CancelButtonVisible = True
            InProgressControl1.GaugeVisible = True
            ' Disabling the form keeps the user from starting other edits while TryDoEvents lets
            ' messages through for the cancel button.
            Call MeEnable(False)

            'loop thru all database records
            SCT = 0 : CRT = 0 : LRT = 0 : GridCounter = 0
            row1 = Csds2X.EditMusicDatabase.ScanBegin(0, False)
            Try
            ' Cancel is checked only between records. Records already written before the cancel
            ' keep their converted paths.
            Do Until row1.EOF Or InProgressControl1.IsCancelled

                'check for cancel
                Call MeClassRefresh.TryDoEvents()

                'increment gauge counter
                GridCounter = GridCounter + 1

                'read next record
                MusicRec = Csds2X.EditMusicDatabase.RecordsetRead(row1, 0)

                'check for change
                ChangeMade = False

                'music pathname
                If OldMusicFolder.Length > 0 Then
                    'old basefolder string
                    UL = MusicRec.MusicPathname
                    ' Requiring the path to be longer than the folder means a path equal to the
                    ' folder is left alone, so a stripped value is never empty. The comparison
                    ' ignores case, as Windows paths do. Example: folder "C:\Music\" (9 chars) and
                    ' "C:\Music\Sq\a.mp3" gives Mid(UL, 10) = "Sq\a.mp3".
                    If UL.Length > OldMusicFolder.Length AndAlso UL.StartsWith(OldMusicFolder, StringComparison.OrdinalIgnoreCase) Then
                        'new basefolder string
                        SCT = SCT + 1
                        MusicRec.MusicPathname = Mid(UL, OldMusicFolder.Length + 1)
                        ChangeMade = True
                    End If
                End If

                If OldCueSheetFolder.Length > 0 Then
                    'old basefolder string
                    UL = MusicRec.CueSheetPathname
                    If UL.Length > 0 AndAlso UL.Length > OldCueSheetFolder.Length AndAlso UL.StartsWith(OldCueSheetFolder, StringComparison.OrdinalIgnoreCase) Then
                        'new basefolder string
                        CRT = CRT + 1
                        MusicRec.CueSheetPathname = Mid(UL, OldCueSheetFolder.Length + 1)
                        ChangeMade = True
                    End If
                End If

                If OldLyricsFolder.Length > 0 Then
                    'old basefolder string
                    UL = MusicRec.LyricsPathname
                    If UL.Length > 0 AndAlso UL.Length > OldLyricsFolder.Length AndAlso UL.StartsWith(OldLyricsFolder, StringComparison.OrdinalIgnoreCase) Then
                        'new basefolder string
                        LRT = LRT + 1
                        MusicRec.LyricsPathname = Mid(UL, OldLyricsFolder.Length + 1)
                        ChangeMade = True
                    End If
                End If

                'save change
                If ChangeMade Then
                    Call Csds2X.EditMusicDatabase.RecordsetWrite(row1, MusicRec, False)
                    ' The counter shows the total of all three conversion kinds so far, not the
                    ' number of records changed.
                    InProgressControl1.CounterValue = SCT + CRT + LRT
                End If

                'go to the next record
                row1.MoveNext()

                'update gauge value
                InProgressControl1.GaugeValue = GridCounter

            Loop

            Finally
            'finish
            Call Csds2X.EditMusicDatabase.ScanEnd(row1)
            Call IpEnd()
            Call MeEnable(True)
            End Try

            ' The counts are never negative, so the bitwise Or is nonzero exactly when at least
            ' one pathname was converted. The grid is reloaded only in that case.
            If (SCT Or CRT Or LRT) <> 0 Then
                Call LoadData()
                Call SetChangesMadeFlag(True)
                OL = PluralX.Plural(SCT, "music file pathname", 512) & "converted." & vbCrLf & _
                     PluralX.Plural(CRT, "cue sheet file pathname", 512) & "converted." & vbCrLf & _
                     PluralX.Plural(LRT, "lyric file pathname", 512) & "converted."
            Else
                OL = "No file pathnames were modified"
            End If

            Call MyMsgBox2X.MyMsgBox2NoReturn(OL, MsgBoxStyle.OkOnly, "Convert to Relative", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
