Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports AccessRoutX.DateX
Imports AccessRoutX.DirX
Imports AccessRoutX.ObjectX
Imports CollectionX.Collection2RoutX
Imports DatabaseCsdsX.DatabaseCsdsStuffX
Imports DataGridViewX.DataGridViewRoutX
Imports DataGridViewX.DataGridViewStuffX
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DirDanceViewX.frmDanceViewRoutX
Imports MiscX.AmpersandX
Imports MiscX.ArrayX
Imports MiscX.ControlCharX
Imports MiscX.MiscRoutX
Imports MiscX.PluralX
Imports PictureBoxX.PictureBoxRoutX
Imports PrinterX.PrinterConstX
Imports PrinterX.PrinterDrawIconX
Imports PrinterX.PrinterRoutX
Imports RegistryX.RegistryConstX
Imports SortRoutX2.ShellSort2X
Imports SortRoutX2.QISORT2X
Imports SortRoutX2.QSSORT2X
Imports SortRoutX.SortRoutX2X
Imports SortRoutX.QSSORTX
Imports StartupDataX.StartupDataStuffX
Imports SubstringX.RemoveCharX
Imports SubstringX.ReplaceSubstringX
Imports SubstringX.StringRoutX
Imports SystemX.ApiConstX
Imports SystemX.ExceptionX
Imports SystemX.FileX
Imports SystemX.FileX2X
Imports SystemX.FolderX
Imports SystemX.FontRoutX
Imports SystemX.MiscRout2X
Imports SystemX.NetMiscX
Imports SystemX.RichTextBoxX
Imports SystemX.TimeX
Imports TextLineX.TextLineEditX

Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form

    ' Randomize() with the following differences:
    ' 1. IndToRemove is -1 if the entire list is to be replaced, or 0 if only
    '    the display needs to be refreshed.
    ' 2. After one is removed, this routine replaces that specific one in
    '    lblSightCallName(), cmdSightItemRemove() and ImageSightCallDef().
    ' 3. If HandleToShow is above 0, that item is the first one shown.
    ' 4. PRIVATE, rather than public.
    Private Sub SightRandomize(ByVal IndToRemove As Integer, ByVal HandleToShow As Short)

        Dim NormalCallName As String = String.Empty
        Dim HandleValue As Short
        Dim UseCount As Short

        Dim IndexArray() As Integer
        Dim MapIndexArray() As Short
        Dim Dum1 As Integer
        Dim Dum2 As Integer

        Dim IndexInList As Integer
        Dim NChoose As Integer
        Dim IndexFirst As Integer
        Dim IndexLast As Integer

        Dim AllErased As Boolean = False

        ' Static guard: a nested call while one is running returns at once and does nothing. Every
        ' exit after the flag is set must use Exit Try, never Exit Sub, so that the reset after
        ' End Try still runs.
        Static ReentryFlag As Boolean = False
        If ReentryFlag Then
            Exit Sub
        End If
        ReentryFlag = True

        Try


            If Not ListDatabase.ListExists(SightListName) Then
                lblSeqInfo(36).Text = " List " & Ampersand(SightListName) & " not found!"
                Exit Try
            End If

            ' KArray is indexed by handle. A handle of 0 or below, or one past KArray's last
            ' index, is never a candidate.
            Dim KArray() As Short = ListDatabase.UseCountArrayGet(SightListName)

            Dim ListInfoRec As LDFROUTX.LdfDataRecord = LDFROUTX.LdfGetDataRecord(SightListName)
            Dim NRecord As Integer = ListDatabase.NRec ' total number of records in Database
            Dim NAvail0 As Integer = 0
            ' IndexArray and MapIndexArray are 1-based and parallel. Entry n holds the master list
            ' index and the handle of the nth candidate, with NAvail0 entries in all.
            ReDim IndexArray(NRecord)
            ReDim MapIndexArray(NRecord)

            For Dum1 = 1 To NRecord
                With DatabaseCsdsX.MasterListData(Dum1)
                    If .Handle > 0 Then
                        If .Handle <= KArray.Length - 1 Then
                            ' Check the specific use count to see if it meets the criteria.
                            UseCount = KArray(.Handle)
                            If LDFROUTX.LdfUseCountIsInRange(ListInfoRec, UseCount) Then
                                ' The use count for this call is OK, save it.
                                NAvail0 += 1
                                IndexArray(NAvail0) = Dum1
                                MapIndexArray(NAvail0) = .Handle
                            End If
                        End If
                    End If
                End With
            Next

            lblSeqInfo(36).Text = " List " & Ampersand(SightListName) & Space(5) & Plural(NAvail0, "item", 1)

            If NAvail0 >= GetoutMaxNDisplay Then
                SightNDisplayed = GetoutMaxNDisplay
            Else
                SightNDisplayed = NAvail0
            End If

            Select Case IndToRemove
                Case -1
                    ' When this is the case, we replace the entire list.
                    IndexFirst = 1
                    IndexLast = SightNDisplayed
                    AllErased = True
                Case 1 To GetoutMaxNDisplay
                    ' In this case, we simply replace the indicated index.

                    For IndexInList = 1 To SightNDisplayed
                        ' Every handle already on screen is marked -1 in IndexArray, so the random
                        ' pick below cannot show the same call twice. Only the removed slot is
                        ' refilled.
                        HandleValue = ValInt16(cmdSightItemRemove(IndexInList).Tag.ToString)
                        Dum2 = 0
                        While Dum2 < NAvail0
                            Dum2 += 1
                            If MapIndexArray(Dum2) = HandleValue Then
                                IndexArray(Dum2) = -1 ' Mark this index as already used so it won't be selected randomly.
                                Exit While
                            End If
                        End While
                    Next

                    ' Below the maximum, every available call is already displayed, so no new call
                    ' can fill the slot. The later slots move up one place and the old last slot
                    ' is blanked instead.
                    If SightNDisplayed < GetoutMaxNDisplay Then
                        ' When the toolbar is set to something other than the largest number of entries
                        ' per screen, we need to delete a level and move all the others up.
                        For IndexInList = IndToRemove To SightNDisplayed

                            With lblSightCallName(IndexInList)
                                .Text = lblSightCallName(IndexInList + 1).Text
                                ToolTip1.SetToolTip(lblSightCallName(IndexInList), ToolTip1.GetToolTip(lblSightCallName(IndexInList + 1)))
                                .Visible = True
                            End With

                            With cmdSightItemRemove(IndexInList)
                                .Tag = cmdSightItemRemove(IndexInList + 1).Tag
                                .Visible = True
                            End With

                            With ImageSightCallDef(IndexInList)
                                .Tag = ImageSightCallDef(IndexInList + 1).Tag
                                ToolTip1.SetToolTip(ImageSightCallDef(IndexInList), ToolTip1.GetToolTip(ImageSightCallDef(IndexInList + 1)))
                                .Visible = ImageSightCallDef(IndexInList + 1).Visible
                            End With
                        Next

                        ' We now need to finish the vacant space.
                        IndexInList = SightNDisplayed + 1

                        With lblSightCallName(IndexInList)
                            .Text = "" : .Visible = False
                        End With

                        With cmdSightItemRemove(IndexInList)
                            .Tag = -1 : .Visible = False
                        End With

                        With ImageSightCallDef(IndexInList)
                            .Tag = -1 : .Visible = False
                        End With

                        Exit Try  ' just get out of here
                    End If

                    ' Just continue to do the randomization.
                    IndexFirst = IndToRemove
                    IndexLast = IndToRemove

                ' Any other value, including 0, picks nothing. The loop below is skipped, and the
                ' names already in SightCallName and SightCallHandle are re-sorted and
                ' redisplayed.
                Case Else
                    IndexFirst = 0
                    IndexLast = -1
                    AllErased = True
            End Select

            Dim Random1 As New Random
            If NAvail0 <= 0 Then
                ' Handle the case where is no valid call.
                IndexLast = -1 ' set "finish" value less than "begin" value, so the following "for" loop won't execute even once.
            End If

            Dim ShowRequested As Boolean = HandleToShow > 0
            For IndexInList = IndexFirst To IndexLast
                Dim BestIndexInList As Integer
                Dim ChoiceMadeFlag As Boolean = False
                Dim WhileCount As Integer = 0
                While Not ChoiceMadeFlag
                    ' If HandleToShow is not among the candidates, ChoiceMadeFlag stays False.
                    ' Because ShowRequested is already cleared, the next pass falls through to a
                    ' random pick.
                    If ShowRequested Then
                        ' Text of the HandleToShow was specified.
                        ShowRequested = False
                        Dum2 = 0
                        While Dum2 < NAvail0
                            Dum2 += 1
                            If MapIndexArray(Dum2) = HandleToShow Then
                                ChoiceMadeFlag = True
                                BestIndexInList = IndexArray(Dum2) ' Get the best index in the master list.
                                IndexArray(Dum2) = -1 ' Bad index value so cannot be chosen in the future
                                Exit While
                            End If
                        End While
                    Else
                        ' Random.Next excludes its upper bound, so NChoose runs from 1 to NAvail0.
                        ' Entries marked -1 are already used. After 500 misses the loop gives up
                        ' and a placeholder with handle 0 is shown. Example: with 5 candidates all
                        ' marked used, no pick succeeds and only the cap ends the loop.
                        NChoose = Random1.Next(1, NAvail0 + 1)
                        ' be sure that "max" value is equal to true maximum +1
                        If NChoose <= NAvail0 Then
                            BestIndexInList = IndexArray(NChoose)
                            If BestIndexInList > 0 Then
                                ' The index in the master list is OK.
                                ChoiceMadeFlag = True
                                IndexArray(NChoose) = -1 ' bad index value so can't be chosen in the future
                            End If
                            WhileCount += 1
                            If WhileCount >= 500 Then
                                ChoiceMadeFlag = True ' exit now
                            End If
                        End If
                    End If
                End While

                If WhileCount < 500 Then
                    With DatabaseCsdsX.MasterListData(BestIndexInList)
                        NormalCallName = .Text
                        HandleValue = .Handle
                    End With
                Else
                    NormalCallName = "LoopCount > " & 500
                    HandleValue = 0
                End If

                ' A failed pick (handle 0) in the last slot of a full refill lowers
                ' SightNDisplayed instead of showing the placeholder.
                If HandleValue = 0 And IndexLast = SightNDisplayed Then
                    SightNDisplayed = SightNDisplayed - 1
                Else
                    ' Perform various substitutions.
                    ReplaceSubstring(NormalCallName, "CONCEPT", "", 6)
                    ReplaceSubstring(NormalCallName, "FORMATION", "", 6)
                    ReplaceSubstring(NormalCallName, "(any Tag call)", "", 6)
                    ReplaceSubstring(NormalCallName, "(dir)", "", 6)
                    ReplaceSubstring(NormalCallName, "(fract)", "", 6)
                    ReplaceSubstring(NormalCallName, "(from a ", "(", 2)
                    ReplaceSubstring(NormalCallName, "(from ", "(", 2)
                    ReplaceSubstring(NormalCallName, "(Columns)", "(Col)", 6)
                    ReplaceSubstring(NormalCallName, "(any) By (any)", "", 6)

                    ReplaceSubstring(NormalCallName, "(Right|Left)", "R|L", 6)
                    ReplaceSubstring(NormalCallName, "Right|Left", "R|L", 6)
                    ReplaceSubstring(NormalCallName, "(generic)", "", 6)
                    ReplaceSubstring(NormalCallName, "()", "", 6)
                    ' The following two statements get rid of the extra blanks left by the above.
                    NormalCallName = RemoveExtraSpaces(NormalCallName, 0)
                    ReplaceSubstring(NormalCallName, "By By", "By", 2)

                    ' Save the strings in the permanent lists.

                    SightCallName(IndexInList) = NormalCallName
                    SightCallHandle(IndexInList) = HandleValue

                    With lblSightCallName(IndexInList)
                        .Text = Ampersand(NormalCallName)
                        ToolTip1.SetToolTip(lblSightCallName(IndexInList), NormalCallName)
                        .Visible = True
                    End With

                    With cmdSightItemRemove(IndexInList)
                        .Tag = HandleValue
                        .Visible = True
                    End With

                    With ImageSightCallDef(IndexInList)
                        ' The image Tag is set only when a definition exists. Otherwise the image
                        ' is only hidden and keeps its old Tag.
                        If DefRoutX.DefGotDefinition(HandleValue) Then
                            .Tag = HandleValue
                            ToolTip1.SetToolTip(ImageSightCallDef(IndexInList), "Definition for " & NormalCallName)
                            .Visible = True
                        Else
                            .Visible = False
                        End If
                    End With
                End If

            Next

            If NormalCallName.Length < 0 Then
                If SightNDisplayed > 0 Then SightNDisplayed = SightNDisplayed - 1
            End If


            If AllErased Then
                If SightNDisplayed >= 2 Then
                    ' Save the currently selected index so we can set it to the same value again.
                    Dim SaveSelectedIndex As Short

                    ' SaveSelectedIndex holds the handle in the selected slot, not a slot number,
                    ' so the selection can follow its call to wherever the sort moves it.
                    If SightSelectedIndex <= 0 Or SightSelectedIndex > SightCallHandle.Length - 1 Then
                        SaveSelectedIndex = -1
                    Else
                        SaveSelectedIndex = SightCallHandle(SightSelectedIndex)
                    End If

                    ' Sort the newly revised data
                    Dim IndexArray1(SightNDisplayed) As Integer
                    Dim IndexArray2(SightNDisplayed) As Integer

                    ' Both parallel arrays are reordered with the same IndexArray1 and
                    ' IndexArray2, so each name keeps its handle. With fewer than two entries no
                    ' sort is done.
                    QSSort(SightCallName, SightNDisplayed, IndexArray1, IndexArray2, False)

                    QSSort2(SightCallName, SightNDisplayed, IndexArray1, IndexArray2)

                    QISort2(SightCallHandle, SightNDisplayed, IndexArray1, IndexArray2)

                    ' Redisplay the newly revised and newly sorted data.
                    For IndexInList = 1 To SightNDisplayed
                        NormalCallName = SightCallName(IndexInList)
                        HandleValue = SightCallHandle(IndexInList)

                        With lblSightCallName(IndexInList)
                            .Text = Ampersand(NormalCallName)
                            ToolTip1.SetToolTip(lblSightCallName(IndexInList), NormalCallName)
                            .Visible = True
                        End With

                        With cmdSightItemRemove(IndexInList)
                            .Tag = HandleValue
                            .Visible = True
                        End With

                        With ImageSightCallDef(IndexInList)
                            If DefRoutX.DefGotDefinition(HandleValue) Then
                                .Tag = HandleValue
                                ToolTip1.SetToolTip(ImageSightCallDef(IndexInList), "Definition for " & NormalCallName)
                                .Visible = True
                            Else
                                .Visible = False
                            End If
                        End With

                        If HandleValue = SaveSelectedIndex Then
                            SightSelectedIndex = IndexInList
                        End If
                    Next
                End If
            End If

            ' Clean up info for indices that are not displayed.
            For IndexInList = SightNDisplayed + 1 To GetoutMaxNDisplay
                ' Slots from SightNDisplayed + 1 up to GetoutMaxNDisplay are only hidden; their
                ' Text and Tag remain.
                lblSightCallName(IndexInList).Visible = False
                cmdSightItemRemove(IndexInList).Visible = False
                ImageSightCallDef(IndexInList).Visible = False
            Next

            ' A slot within the candidate count is highlighted where the new call now sits. Past
            ' it, the highlight is dropped and the check below falls back to slot 1.
            If IndToRemove > 0 Then
                If IndToRemove <= NAvail0 Then
                    SightHighlight(IndToRemove, 0)
                Else
                    ' the newly removed index is past the last call
                    lblBackground.Visible = False
                    SightSelectedIndex = -1
                End If
            End If

            ' Set the size of the text in each cell.
            SightTextSizeUpdate()

            If SightSelectedIndex = -1 Then
                SightHighlight(1, 0)
            Else
                If IndToRemove = 0 Then
                    SightHighlight(SightSelectedIndex, 0)
                End If
            End If

            lblBackground.Visible = SightNDisplayed > 0
            lblBackground.SendToBack()
            lblBackground.Refresh()

            Call SetFocusTo(rtfSightFocus)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' This is also reached after a caught exception, since the Catch does not rethrow.
        ReentryFlag = False
    End Sub


    '  Routines to display frames
    Private Function ValidateFrameIndex(ByVal PassedFrameIndex As Integer) As Integer
        ' Frame indexes run from 0 to 37, and anything else maps to frame 0. FrameIndexIsValid
        ' uses the same bounds, so both must change together.
        If PassedFrameIndex < 0 Or PassedFrameIndex > 37 Then
            ValidateFrameIndex = 0
        Else
            ValidateFrameIndex = PassedFrameIndex
        End If
    End Function

    Private Function FrameIndexIsValid(ByVal PassedFrameIndex As Integer) As Boolean
        If PassedFrameIndex < 0 Or PassedFrameIndex > 37 Then
            FrameIndexIsValid = False
        Else
            FrameIndexIsValid = True
        End If
    End Function

    Private Function SeqInfoVisible(ByVal PassedFrameIndex As Integer) As Boolean

        Try

            ' Frames 0 to 21 are visible only when they hold sequences, and 22 to 36 always are.
            ' Index 37 or any other value returns False, the default, as does an exception.
            Select Case PassedFrameIndex
                Case 0 To 21
                    SeqInfoVisible = FrameInfoRec(PassedFrameIndex).NSeqInFrame > 0

                Case 24 To 35
                    SeqInfoVisible = True

                Case 22, 23, 36
                    SeqInfoVisible = True
            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Raises the use count of the call in slot Ind, refills that slot and keeps the handle for a
    ''' one-step undo.
    ''' </summary>
    Private Sub SightItemRemove(ByVal Ind As Integer)

        ' This is called only from the context menu.

        Try

            If Ind < 1 Or Ind > SightNDisplayed Then Exit Sub

            Dim Handle As Short = ValInt16(cmdSightItemRemove(Ind).Tag.ToString)

            ' The count must be raised before SightRandomize, which rebuilds the candidate list
            ' from the use counts. An empty slot (Tag -1) changes no count but is still refilled.
            If Handle >= 1 Then
                ' Increment the use count on a real item, which updates the data file.
                ' All it does is suppress the display of this one cell.
                ListUseCountsUpdateByHandle(SightListName, Handle, 1, 1)
            End If

            ' Now display a new item for this cell.
            SightRandomize(Ind, -1)

            SightHighlight(Ind, 0)

            ' Save in case we want to undo this operation.
            SightLastHandleRemoved = Handle

            ' SightLastHandleRemoved holds one handle, so only the latest removal can be undone. A
            ' stored handle below 1 leaves nothing to undo.
            SightToolbarUpdate()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub SightItemUndoRemove()

        Try

            ' Check that we have something to undo.
            If SightLastHandleRemoved < 1 Then Exit Sub

            ' This lowers the count by the same 1 the removal added, then refills the whole list
            ' with that handle forced in. After the sort by name it need not be in slot 1.
            ListUseCountsUpdateByHandle(SightListName, SightLastHandleRemoved, -1, 1)
            SightRandomize(-1, SightLastHandleRemoved)

            SightHighlight(1, 0)

            ' We no longer have something to undo.
            SightLastHandleRemoved = 0

            SightToolbarUpdate()

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub

    Private Sub SightUseCountReset()

        Try

            ' This routine clears the use count for all entries in the current call list.

            ListUseCountsClear(SightListName, 0)

            SightRandomize(-1, -1) ' Reinitialize the sight list.

            ' The counts were just cleared, so undoing now would subtract 1 from a count the reset
            ' already set.
            SightLastHandleRemoved = 0

            SightToolbarUpdate()

            ListUseCountsCLearedNotification(SightListName)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub SightListEdit()

        Dim SongChanged As Boolean

        Try

            ' This routine is called when we want to edit the current list.

            ListEdit(SightListName, False, SongChanged)

            ' ListEdit reports through SongChanged. An unchanged list keeps the current display
            ' and undo state.
            If Not SongChanged Then Exit Sub


            ' If the call list had changed and we are currently displaying it, we need
            ' to re-randomize it.

            SightRandomize(-1, -1) ' Reinitialize the sight list.

            SightLastHandleRemoved = 0

            SightToolbarUpdate()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub SightListView()
        Try
            ListViewList(SightListName)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub SightCallListSelect()

        Dim NewSelectedListName As String ' the new selected list

        Try

            NewSelectedListName = ListSelect(32)
            ' An empty name means the selection was cancelled, and the same name means no change.
            ' In both cases the display is kept.
            If NewSelectedListName.Length <= 0 Then Exit Sub ' The user elected not to change the list.

            ' Compare the selected list with the one that was previously displayed.
            If NewSelectedListName = SightListName Then Exit Sub ' no change

            ' There is an actual change in the selected use list.

            SightCallAfterListChange(NewSelectedListName)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Defines the grid columns and sizes one button per getout type, from 0 to
    ''' SORT_BY_DIFFICULTY_DESC.
    ''' </summary>
    Private Sub GetoutInit()

        Try

            GetoutGridInfo = New clsGridDataInformation()

            With GetoutGridInfo
                .ColumnAdd(GO_FIELDNAME_FROM, 80, -1, "", 1024, "")
                .ColumnAdd(GO_FIELDNAME_LEVEL, 88, -1, "", 1, "")
                .ColumnAdd(GO_FIELDNAME_TEXT, 500, -1, "", 1024, "")
                .ColumnAdd(GO_FIELDNAME_RESOLVE, DVCP_DANCER_SIZE_MAX, -1, "", 1024, "")
                .ColumnAdd(GO_FIELDNAME_RECORDID, 0, -1, "", 129, "")
                .ColumnAdd(GO_FIELDNAME_PERM, 0, -1, "", 129, "")
            End With

            XtraGridInitGridView(GridGetout, GRID_SAVE, 65, 0)

            GetoutGridDataTable = XtraGridCreateFromGridInfo(GridGetout, GetoutGridInfo, MainX.GifImageList, GO_FIELDNAME_RECORDID)
            XtraGridRegistryReadSettings(GridGetout, GRID_SAVE, GO_FIELDNAME_LEVEL, XtraGridSort.Descending)
            XtraGridFindPanelVisiblePut(GridGetout, False)
            XtraGridLineWrapEnabledPut(GridGetout, True)

            ' We first load the Getout menu buttons.
            For Dum As Integer = 0 To SORT_BY_DIFFICULTY_DESC
                Dim ButtonCaption As String
                ' Only indexes 0 to 9 get a number prefix. Each button is the caption width
                ' measured on the hidden label plus 16.
                If Dum <= 9 Then
                    ButtonCaption = Dum & " - "
                Else
                    ButtonCaption = ""
                End If
                ButtonCaption = ButtonCaption & SightGetoutIndexToName(Dum, 0)
                lblHiddenGetoutFont.Text = Ampersand(ButtonCaption) ' in case there is an ampersand in the string
                With cmdGetoutType(Dum)
                    .Text = ButtonCaption
                    .Width = lblHiddenGetoutFont.Width + 16
                    .Visible = True
                End With
            Next

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the getout grid from the GETOUT database for the chosen type, or all types, keeping
    ''' records whose level index lies in the chosen range. It then draws the start formation.
    ''' </summary>
    Private Sub GetoutPopulate()

        Try

            Dim StateInfo As DatabaseCsdsX.StateDataRecord
            Dim OpenError As Boolean
            Dim PermNumber As Integer

            Dim GetoutMaxLevelIndex As Integer = LevelIndexFromLevelStr(GetoutMaxLevel)
            Dim GetoutMinLevelIndex As Integer = LevelIndexFromLevelStr(GetoutMinLevel)

            ' Get all records.
            SQDBRT2X.SqdbDatabaseOpen("GETOUT", 0, OpenError)
            ' On open failure the grid is left as it was. GetoutUpdateToolbar still runs after End
            ' Try.
            If OpenError Then Exit Try

            XtraGridPopulateBefore(GridGetout, GetoutGridDataTable)

            ' VB reads the first "=" as assignment and the second as comparison. GetoutAllFlag is
            ' therefore True exactly when GetoutScIndex is 0, and index 0 means every getout type
            ' from 1 to SORT_BY_DIFFICULTY_DESC.
            GetoutAllFlag = GetoutScIndex = 0
            Dim IndexFrom As Integer
            Dim IndexTo As Integer

            If GetoutAllFlag Then
                IndexFrom = 1
                IndexTo = SORT_BY_DIFFICULTY_DESC
            Else
                IndexFrom = GetoutScIndex
                IndexTo = GetoutScIndex
            End If

            XtraGridColumnVisiblePut(GridGetout, GO_FIELDNAME_FROM, GetoutAllFlag)

            Dim StringBdr As New StringBuilder

            For Index1 As Integer = IndexFrom To IndexTo

                Dim FromStr As String = SightGetoutIndexToName(Index1, 1)
                PermNumber = SightGetoutIndexToPermNumber(Index1)
                Dim RecFirst As Integer
                Dim RecLast As Integer

                ' Find the range of records associated with this permutation.
                SQDBRT2X.SqdbLocRange(PermNumber, RecFirst, RecLast)
                ' A RecFirst of 0 or below means this permutation has no records.
                If RecFirst > 0 Then

                    For j As Integer = RecFirst To RecLast

                        Dim SquaredbRecord As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(j)

                        If Not SQDBRT2X.SqdbRecordIsDeleted(SquaredbRecord) Then

                            Dim LevelStr As String = SquaredbRecord.LevelStr ' text
                            Dim LevelIndex As Integer = LevelIndexFromLevelStr(LevelStr)

                            ' The range is inclusive at both ends. SightLevelFix corrects a max
                            ' below the min.
                            If (LevelIndex >= GetoutMinLevelIndex) AndAlso (LevelIndex <= GetoutMaxLevelIndex) Then
                                ' The level is in the desired range so display it.

                                Dim SdArray() As String = SqdbTextArrayFromSqdbRec(SquaredbRecord, 0)
                                StringBdr.Length = 0

                                ' Element 0 of SdArray is skipped. A line starting with a blank
                                ' continues the previous one and is joined with one space; any
                                ' other line follows SINGLE_LINE_DELIMITER. Example: "A", " B",
                                ' "C" gives "A B", the delimiter, then "C".
                                For Index2 As Integer = 1 To SdArray.Length - 1
                                    ' Avoids a leading blank in the output.
                                    If Index2 <> 1 Then

                                        If SdArray(Index2).StartsWith(" ") Then
                                            StringBdr.Append(" ")
                                        Else
                                            StringBdr.Append(SINGLE_LINE_DELIMITER)
                                        End If
                                    End If

                                    StringBdr.Append(SdArray(Index2).TrimStart)
                                Next

                                With GetoutGridDataTable
                                    Dim NewRow As DataRow = .NewRow

                                    NewRow(GO_FIELDNAME_FROM) = FromStr
                                    ' The level is stored as its index, not its text, so the
                                    ' descending level sort set in GetoutInit orders by index.
                                    NewRow(GO_FIELDNAME_LEVEL) = LevelIndex
                                    NewRow(GO_FIELDNAME_TEXT) = StringBdr.ToString()
                                    NewRow(GO_FIELDNAME_RESOLVE) = SqdbGetResolveStr(SquaredbRecord)

                                    NewRow(GO_FIELDNAME_RECORDID) = j ' record ID
                                    NewRow(GO_FIELDNAME_PERM) = SquaredbRecord.Perm ' perm number

                                    .Rows.Add(NewRow)
                                End With
                            End If
                        End If
                    Next
                End If
            Next

            XtraGridPopulateAfter(GridGetout, GetoutGridDataTable)
            GetoutBestFit()
            SQDBRT2X.SqdbDatabaseClose()

            ' With all types listed there is no single start formation, so the picture is cleared.
            ' Otherwise PermNumber still holds the value from the loop's only pass.
            If GetoutAllFlag Then
                PictureBoxClear2(PictureGetoutBefore, panelGetoutOuter.BackColor)
            Else
                Dim SavePermFlag As Boolean

                StateInfo = PermNumberToStateData(PermNumber, SavePermFlag)
                If SavePermFlag Then
                    PictureBoxClear2(PictureGetoutBefore, panelGetoutOuter.BackColor)
                Else

                    GetoutTweakStateData(StateInfo, PermNumber)

                    PictureDrawFormation(PictureGetoutBefore, StateInfo, 32, 0.0!, 0, 2, 0, 0)
                End If
            End If

            GetoutAfterNavigate()

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try

        ' This runs after End Try, so the toolbar updates even when the open failed or an
        ' exception was caught.
        GetoutUpdateToolbar()

    End Sub

    Private Sub SightHighlight(ByVal Index As Integer, ByVal OptionMask As Short)

        Try

            ' This routine cancels any existing highlight and highlights the command
            '  button with the index given by the parameter Index.
            ' For now, called at end of load and when user presses a command button.
            ' If the index is below 1, the value is set to 1.
            ' If the index is above NDisplayed, the value is set to 1.

            ' This does not work if sight data is NOT displayed in ascending order.

            If Index > SightNDisplayed Then Index = 1
            ' Any index past SightNDisplayed or outside 1 to GetoutMaxNDisplay becomes 1, so slot
            ' 1 is selected even when nothing is displayed.
            If Index < 1 Or Index > GetoutMaxNDisplay Then Index = 1

            ' We highlight in the player color.

            Dim IdealColumn As Integer
            Dim DeltaRow As Integer

            ' Orientation 0 fills columns first; any other value fills rows first. Example with
            ' SightNRow = 4: Index 6 gives column 1, row 1.
            If SightOrientation = 0 Then
                IdealColumn = (Index - 1) \ SightNRow
                DeltaRow = Index - SightNRow * IdealColumn - 1
            Else
                DeltaRow = (Index - 1) \ SightNCol
                IdealColumn = Index - SightNCol * DeltaRow - 1
            End If

            ' Column 0 starts at 8, and each further column adds SightDeltaCol + 8. Example with
            ' SightDeltaCol = 100: column 1 starts at 116 and the highlight is 108 wide.
            Dim LeftPosition As Integer = 16 + IdealColumn * (SightDeltaCol + 8) - 8
            Dim TopPosition As Integer = 16 + DeltaRow * SightDeltaRow - 8

            Dim HighlightWidth As Integer = SightDeltaCol + 8
            Const HighlightHeight As Integer = 57

            With lblBackground
                .SendToBack()
                .SetBounds(LeftPosition, TopPosition, HighlightWidth, HighlightHeight)
                .Visible = True
            End With

            For j As Integer = 1 To GetoutMaxNDisplay
                If j <> Index Then
                    With lblSightCallName(j)
                        .ForeColor = SystemColors.WindowText
                        .BackColor = SystemColors.Window
                    End With
                End If
            Next

            With lblSightCallName(Index)
                If SightHasFocusFlag Then
                    .ForeColor = SystemColors.HighlightText
                    .BackColor = SystemColors.Highlight
                Else
                    .ForeColor = SystemColors.InactiveCaptionText
                    .BackColor = SystemColors.InactiveCaption
                End If
            End With

            SightSelectedIndex = Index

            ' We make the backgroud rectangle not visible when it contains no concpetts.
            lblBackground.Visible = SightNDisplayed > 0

            lblBackground.SendToBack()
            lblBackground.Refresh()

            ' Set the focus back to the main window, unless otherwise specified.
            If (OptionMask And 1) = 0 Then Call SetFocusTo(rtfSightFocus)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub comboGetoutLevelMax_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles comboGetoutLevelMax.SelectedIndexChanged

        Try

            ' While either flag is set, a change to the combo is ignored, with no repopulate and
            ' no save.
            If ThisFormFtt Then Exit Sub
            If LoadSightIpFlag Then Exit Sub

            GetoutMaxLevel = comboGetoutLevelMax.Text.Trim

            ' +1 marks the max as changed. If it is now below the min, the min combo is moved down
            ' to the max.
            SightLevelFix(+1)
            GetoutPopulate()
            DanceSaveData()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub comboGetoutLevelMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles comboGetoutLevelMin.SelectedIndexChanged
        Try
            If ThisFormFtt Then Exit Sub
            If LoadSightIpFlag Then Exit Sub
            GetoutMinLevel = comboGetoutLevelMin.Text.Trim()

            ' -1 marks the min as changed. If the max is now below it, the max combo is moved up
            ' to the min.
            SightLevelFix(-1)
            GetoutPopulate()
            DanceSaveData()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub SightLevelFix(ByVal FromWhere As Integer)

        Dim MinValue As Integer
        Dim MaxValue As Integer
        Dim TempSuppress As Boolean

        Try

            ' Check for any illogical combinations.
            MaxValue = LevelIndexFromLevelStr(GetoutMaxLevel)
            MinValue = LevelIndexFromLevelStr(GetoutMinLevel)

            ' A FromWhere other than -1 or +1 leaves a reversed range alone, but both levels are
            ' still copied into DvDanceInfoRec.
            If MaxValue < MinValue Then
                If FromWhere = -1 Then
                    ComboBoxSetListIndexByItemData(comboGetoutLevelMax, MinValue, TempSuppress, 1)
                ElseIf FromWhere = +1 Then
                    ComboBoxSetListIndexByItemData(comboGetoutLevelMin, MaxValue, TempSuppress, 1)
                End If
            End If
            DvDanceInfoRec.GetoutMinLevel = GetoutMinLevel
            DvDanceInfoRec.GetoutMaxLevel = GetoutMaxLevel

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Fits each displayed call name on its remove button, using size 16 if it fits on one line and
    ''' a smaller size on up to two lines otherwise, centred vertically.
    ''' </summary>
    Private Sub SightTextSizeUpdate()

        Dim CallWord As String
        Dim ILabel As Integer
        Dim LocalSingleHeight As Integer
        Dim LocalFullHeight As Integer
        Dim LocalTwoLineHeight As Integer
        Dim LocalLabelHeight As Integer
        Dim TopDiff As Integer

        CallWord = String.Empty

        Try
            ' Get height of one character.
            With lblHiddenSightCall
                .Text = "M"
                LocalSingleHeight = .Height
            End With

            LocalFullHeight = CMD_SIGHT_CALL_REMMOVE_HEIGHT
            LocalTwoLineHeight = LocalFullHeight + 8

            With lblHiddenSightCall
                .Font = FontChangeSize(.Font, 16)
            End With

            For ILabel = 1 To SightNDisplayed

                ' Get the text in the callname label.
                With lblSightCallName(ILabel)

                    ' Get text from the visible label.
                    CallWord = .Text

                    ' Now copy this text to the hidden label in the largest font.
                    With lblHiddenSightCall
                        .Font = FontChangeSize(.Font, 16)
                        .Text = CallWord
                    End With

                    ' Is the width of this call no greater than the max width?

                    If lblHiddenSightCall.Width <= .Width Then
                        ' Just one line and it is no wider than the button so we are done.
                        .Font = FontChangeSize(.Font, 16)
                        .Height = LocalSingleHeight

                    Else

                        .Font = FontChangeSize(.Font, 14)
                        lblHiddenSightCall.Font = FontChangeSize(lblHiddenSightCall.Font, 14)
                        If lblHiddenSightCall.Width <= .Width Then
                            lblHiddenSightCall.Text = "W" & vbCrLf & "W"
                        Else
                            ' We try a smaller font so there is a chance that it will fit on two lines.
                            .Font = FontChangeSize(.Font, 12)
                            lblHiddenSightCall.Text = "W" & vbCrLf & "W"
                        End If

                        LocalLabelHeight = lblHiddenSightCall.Height
                        ' A two-line label is capped at the remove button height plus 8.
                        If LocalLabelHeight > LocalTwoLineHeight Then LocalLabelHeight = LocalTwoLineHeight
                        .Height = LocalLabelHeight

                    End If

                    ' The label is centred on its remove button, and a label taller than the
                    ' button is aligned to its top. Example: a 40-high button and a 24-high label
                    ' give an offset of 8.
                    TopDiff = (LocalFullHeight - .Height) \ 2
                    If TopDiff < 0 Then TopDiff = 0
                    .Top = cmdSightItemRemove(ILabel).Top + TopDiff

                End With

            Next ILabel

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub

End Class
