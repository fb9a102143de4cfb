Option Strict Off
Option Explicit On
Imports csds2
Imports VB = Microsoft.VisualBasic
Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form

#Region "Legacy Windows Form Designer Support"
#End Region

    '==========================================================
    '==========================================================
    '
    '    FRMDANCEVIEW
    '
    '    Displays one or more Dance Files.
    '
    '==========================================================



    '
    '    Support for ToolbarMain
    '
    '----------------------------------------------------------------------
    '    Dimensions
    '----------------------------------------------------------------------

    Private Const SORT_BY_DIFFICULTY_DESC As Integer = 14
    Private Const SORT_BY_TLM_DESC As Integer = 15

    '------------------------------------------------------------------------------------
    '   FRAME IDENTIFIER PROCESSING ROUTINES
    '------------------------------------------------------------------------------------

    Private Sub ShuffleOneFrame(ByVal ShuffleFrameIndex As Integer)

        Dim i As Integer
        Dim ShuffleBottom As Integer
        Dim ShuffleTop As Integer
        Dim j As Integer
        Dim k As Integer
        Dim imod As Integer
        Dim NMove As Integer
        Dim SeqCount As Integer
        Dim OptSeqCount As Integer
        Dim cs As Integer
        Dim ce As Integer
        Dim NewIndex As Integer
        Dim NewIndex2 As Integer
        Dim FromIndex As Integer
        Dim rand As System.Random

        Try

            '
            '   A frame with fewer than two sequences has nothing to shuffle.
            '
            If FrameInfoRec(ShuffleFrameIndex).NSeqInFrame <= 1 Then Exit Sub

            '
            '   The sequence of events below is 
            '   extremely important. Don't touch anything without knowing what you're doing.
            '
            '   (1) Convert DanceFrameRecArray() from linear list to circular list.
            '

            ce = DvDanceInfoRec.Frame(ShuffleFrameIndex).FirstPtr
            cs = ce
            ' This walks to the tail of the linear list. If the list is already circular, arriving
            ' back at the head cuts the link into it. The walk then goes round once more and stops
            ' at the node that used to point to the head.
            Do While (DanceFrameRecArray(cs).Fptr <> -1)
                NewIndex = cs
                cs = DanceFrameRecArray(cs).Fptr
                If (cs = ce) Then
                    DanceFrameRecArray(NewIndex).Fptr = -1
                End If
            Loop
            ' Closing the ring lets the moves below wrap past the end of the frame without special
            ' cases.
            DanceFrameRecArray(ce).Bptr = cs
            DanceFrameRecArray(cs).Fptr = ce

            '
            '   (2) Shuffle
            '
            '   We do a "for SeqCount times carry out an OptSeqCount shuffle type shuffle"
            '   This provides the balance between randomness and spatial randomness.
            '

            SeqCount = FrameInfoRec(ShuffleFrameIndex).NSeqInFrame
            OptSeqCount = SeqCount
            ' This caps the number of passes. Each pass walks up to SeqCount-2 links, so a
            ' 1000-sequence frame costs 800 passes of up to 998 steps each, instead of 1000
            ' passes.
            If OptSeqCount > 800 Then OptSeqCount = 800
            rand = New System.Random()

            ShuffleBottom = SeqCount - 1
            ShuffleTop = 1
            NewIndex = ce
            For k = 1 To OptSeqCount
                ' This is saved before the move so the next pass continues from NewIndex's old
                ' successor, not from wherever NewIndex gets reinserted.
                NewIndex2 = DanceFrameRecArray(NewIndex).Fptr
                ' Random.Next excludes its upper bound, so NMove runs from 1 to SeqCount-2, or is
                ' 1 when SeqCount is 2 or 3. For example, SeqCount 6 gives 1 to 4. The walk below
                ' therefore never brings FromIndex back round to NewIndex itself.
                NMove = rand.Next(ShuffleTop, ShuffleBottom)
                '
                '   Find the proper move location and do the move.
                '
                FromIndex = NewIndex
                For imod = 1 To NMove
                    FromIndex = DanceFrameRecArray(FromIndex).Fptr
                Next imod
                '
                'wrapped move
                DanceFrameRecArray(DanceFrameRecArray(NewIndex).Bptr).Fptr = DanceFrameRecArray(NewIndex).Fptr
                DanceFrameRecArray(DanceFrameRecArray(NewIndex).Fptr).Bptr = DanceFrameRecArray(NewIndex).Bptr
                DanceFrameRecArray(DanceFrameRecArray(FromIndex).Fptr).Bptr = NewIndex
                DanceFrameRecArray(NewIndex).Fptr = DanceFrameRecArray(FromIndex).Fptr
                DanceFrameRecArray(FromIndex).Fptr = NewIndex
                DanceFrameRecArray(NewIndex).Bptr = FromIndex

                NewIndex = NewIndex2
            Next k


            '
            '   (3) Convert DanceFrameRecArray() from circular list to linear list.
            '

            NMove = rand.Next(ShuffleTop, ShuffleBottom)
            ce = NewIndex
            For j = 1 To NMove
                ce = DanceFrameRecArray(ce).Fptr
            Next j
            DvDanceInfoRec.Frame(ShuffleFrameIndex).FirstPtr = ce
            DanceFrameRecArray(DanceFrameRecArray(ce).Bptr).Fptr = -1
            DanceFrameRecArray(ce).Bptr = -1

            '
            '   ** END OF CONVERT **
            '

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub SortOneFrame(ByVal SortFrameIndex As Integer, ByVal ActionInd As Integer)

        Dim PivItem As Object
        Dim i As Integer
        Dim StartPtr As Integer
        Dim CurrentPtr As Integer
        Dim LowPtr As Integer
        Dim NextPtr As Integer
        Dim PrevPtr As Integer
        Dim AscendFlag As Boolean
        Dim SortSeqIndex() As Integer
        Dim collatingKey As String
        Dim RecRead As SeqRecord
        Dim IoError As EnumSeqIoError
        Dim ArgIndex() As Integer
        Dim SortKeyIndex() As Integer
        Dim SeqCount As Integer
        Dim m As Integer
        Dim PrevPassPtr As Integer
        Dim ReadSeqRecord As Boolean
        Dim keyArray() As String

        Try

            '
            '    ActionInd - Valid Values
            '
            '    1 - Random
            '    2 - Seq-Id ascending
            '    3 - Creation date ascending
            '    4 - Difficulty ascending
            '    5 - Tlm ascending
            '    6 - Rating ascending
            '   12 - Seq-Id descending
            '   13 - Creation date descending
            '   14 - Difficulty descending
            '   15 - Tlm descending
            '   16 - Rating descending
            '

            Select Case ActionInd

                Case 1
                    ShuffleOneFrame(SortFrameIndex)
                    Exit Sub

                Case 2, 3, 4, 5, 6
                    AscendFlag = True

                ' The descending codes are the ascending ones plus 10. The constants name four of
                ' them, and 16 is rating.
                Case SORT_BY_SEQ_ID_DESC, SORT_BY_CREATION_DATE_DESC, SORT_BY_DIFFICULTY_DESC, SORT_BY_TLM_DESC, 16
                    AscendFlag = False

                Case Else
                    ' Any other code is only reported, and the frame is left unchanged.
                    MsgBox("SortOneFrame: ActionInd=" & ActionInd)
                    Exit Sub

            End Select


            SeqCount = FrameInfoRec(SortFrameIndex).NSeqInFrame
            ' These exits come before MousePush, so no MousePop is owed on them.
            If SeqCount <= 1 Then Exit Sub
            MousePush(Me, True)

            ' Keys and records fill slots 1 to SeqCount.
            ReDim SortKeyIndex(SeqCount), SortSeqIndex(SeqCount), ArgIndex(SeqCount), keyArray(SeqCount)

            CurrentPtr = DvDanceInfoRec.Frame(SortFrameIndex).FirstPtr
            collatingKey = ""

            '
            '    Retrieve SEQDB+SEQINDEX for each sequence in the frame.
            '

            Select Case ActionInd

                Case 2, SORT_BY_SEQ_ID_DESC
                    ' Seq-Id sorts need no record, so no database is opened and the key prefix
                    ' stays empty.
                    ReadSeqRecord = False
                Case Else
                    ReadSeqRecord = True
            End Select

            For i = 1 To SeqCount

                ArgIndex(i) = CurrentPtr
                With DanceFrameRecArray(CurrentPtr)

                    If ReadSeqRecord Then
                        ' The database is opened for each sequence because each one names its own
                        ' SeqDb.
                        LocalSeqDatabase.DatabaseOpen(.SeqDb.Trim, 0, IoError)
                        RecRead = LocalSeqDatabase.DataRecGet(.SeqIndex, IoError, 1)
                        Select Case ActionInd

                            Case 3, SORT_BY_CREATION_DATE_DESC

                                If IoError <> EnumSeqIoError.SUCCESS Then
                                    ' Unreadable records share one fixed date key. They group
                                    ' together and are ordered among themselves only by the
                                    ' database and index suffix.
                                    collatingKey = ("0000-00-00")
                                Else
                                    collatingKey = YearMonthDayToYMD(RecRead.CreationYear, RecRead.CreationMonth, RecRead.CreationDay)
                                End If

                            Case 4, SORT_BY_DIFFICULTY_DESC

                                If IoError <> EnumSeqIoError.SUCCESS Then
                                    collatingKey = ("0") 'Sort it last by ascending sort in every case
                                Else
                                    'This is a first approximation. Need physical hard copy for order.
                                    Select Case RecRead.Difficulty
                                        ' Difficulties rank in the order 1, 15, 2, 25, 3 as keys
                                        ' "1" to "5", so 15 sorts between 1 and 2.
                                        Case 1
                                            collatingKey = ("1")
                                        Case 15
                                            collatingKey = ("2")
                                        Case 2
                                            collatingKey = ("3")
                                        Case 25
                                            collatingKey = ("4")
                                        Case 3
                                            collatingKey = ("5")
                                        Case Else
                                            collatingKey = ("0") 'Sort it last by ascending sort in every case
                                    End Select
                                End If

                            Case 5, SORT_BY_TLM_DESC

                                If IoError <> EnumSeqIoError.SUCCESS Then
                                    collatingKey = ("0000-00-00")
                                Else
                                    collatingKey = YearMonthDayToYMD(RecRead.LastModifiedYear, RecRead.LastModifiedMonth, RecRead.LastModifiedDay)
                                End If

                            Case 6, 16

                                If IoError <> EnumSeqIoError.SUCCESS Then
                                    collatingKey = ("0")
                                Else
                                    Select Case RecRead.Rating
                                        Case 0, 1, 2, 3, 4, 5
                                            ' Ratings 0 to 5 become "1" to "6", so a missing or
                                            ' out-of-range rating ("0") collates below every real
                                            ' rating.
                                            collatingKey = Chr(Asc("0") + RecRead.Rating + 1)
                                        Case Else
                                            collatingKey = ("0")
                                    End Select
                                End If
                        End Select
                    End If

                    ' The key is the rank prefix, then SeqDb, then "-", then the index padded to
                    ' seven digits. For example, rating 3 at index 42 gives "4" & SeqDb &
                    ' "-0000042". The suffix orders ties by database and then by index. Indexes
                    ' above 9999999 would no longer sort numerically.
                    keyArray(i) = collatingKey + .SeqDb + "-" + Format(.SeqIndex, "0000000")
                    CurrentPtr = .Fptr
                End With
            Next i

            '
            '    Determine the Ascending order of the KEY[] array of elements.
            '

            If AscendFlag Then
                ' The only difference between ascending and descending is which output array
                ' QSSort fills into SortKeyIndex. The loop below walks SortKeyIndex as a chain:
                ' entry 0 gives the first key position, each entry gives the next, and 0 ends it.
                QSSort(keyArray, SeqCount, SortKeyIndex, SortSeqIndex, False)
            Else
                QSSort(keyArray, SeqCount, SortSeqIndex, SortKeyIndex, False)
            End If

            '
            '    Reconstruct the frame's list based on the Key order
            '

            StartPtr = SortKeyIndex(0)
            ' ArgIndex maps a key position back to its record. LowPtr keeps the new head for
            ' FirstPtr.
            CurrentPtr = ArgIndex(StartPtr)
            LowPtr = CurrentPtr

            PrevPtr = -1
            For i = 1 To SeqCount
                'figure out next and pref indexes
                With DanceFrameRecArray(CurrentPtr)
                    ' The first record gets Bptr -1 and the last gets Fptr -1, which puts the
                    ' frame back in linear form.
                    .Bptr = PrevPtr
                    PrevPtr = CurrentPtr
                    StartPtr = SortKeyIndex(StartPtr)
                    If StartPtr = 0 Then
                        'last element has 0 in .NEXT
                        CurrentPtr = -1
                    Else
                        CurrentPtr = ArgIndex(StartPtr)
                    End If
                    .Fptr = CurrentPtr
                End With
            Next i

            DvDanceInfoRec.Frame(SortFrameIndex).FirstPtr = LowPtr

            ReDim SortKeyIndex(0), SortSeqIndex(0), ArgIndex(0), keyArray(0)

            MousePop(Me)


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub UpdateFrameData(ByVal PassedFrameIndex As Integer)

        Try

            Dim x1 As Integer
            Dim RetVal As Integer
            x1 = DvDanceInfoRec.Frame(PassedFrameIndex).FirstPtr

            Call DanceFrameUpdate(DvDanceName, DanceFrameRecArray, x1)
            UpdateTabCaption(PassedFrameIndex)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub UpdateDragDrop()

        Try

            ' SORT_BY_TLM_DESC serves here only as slot 15 of TT. That is the button
            ' ToolbarMain_ItemClicked routes to MeToggleGrabMode.
            With ToolbarMain.Items(TT(SORT_BY_TLM_DESC))
                If DanceViewSettings.DragEnabledFlag Then
                    .ToolTipText = GrabTooltip & "ENABLED"
                    .ImageIndex = 178
                Else
                    .ToolTipText = GrabTooltip & "DISABLED"
                    .ImageIndex = 179
                End If
                .Visible = False
                .Visible = True
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub rtfSightFocus_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfSightFocus.Enter

        Try

            SightHasFocusFlag = True
            lblBackground.BackColor = System.Drawing.SystemColors.Highlight
            ' With no selection, only the background changes.
            If ((SightSelectedIndex >= 1) AndAlso (SightSelectedIndex <= SightNDisplayed)) Then
                With lblSightCallName(SightSelectedIndex)
                    .ForeColor = System.Drawing.SystemColors.HighlightText
                    .BackColor = System.Drawing.SystemColors.Highlight
                End With
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    '------------------------------------------------------------------------------------
    '   FORMS OVERRIDE ROUTINES
    '------------------------------------------------------------------------------------

    '   Add key handlers for:
    '
    '   insert -    SightRandomize(-1,-1)
    '

    Private Sub rtfSightFocus_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles rtfSightFocus.KeyDown

        Try

            '
            '    Deal with INSERT key even if don't have SightSelectedIndex
            '

            If eventArgs.KeyCode = System.Windows.Forms.Keys.Insert Then
                eventArgs.Handled = True
                SightRandomize(-1, -1)
                Exit Sub
            End If

            '
            '    Exit if we don't have SightSelectedIndex
            '
            If ((SightSelectedIndex < 1) Or (SightSelectedIndex > SightNDisplayed)) Then
                'I don't think we ever make it here
                Exit Sub
            End If

            '
            '    If we have lblSightCallName(), process ARROW, ENTER and ESC.
            '
            '    In ENTER case, we perform the same task as pressing the 'call' button.
            '

            Select Case eventArgs.KeyCode

                Case System.Windows.Forms.Keys.Down

                    eventArgs.Handled = True
                    ' Orientation 0 numbers cells down each column, so Down is +1 and Right is
                    ' +SightNRow. Otherwise cells run along rows, so Right is +1 and Down is
                    ' +SightNCol.
                    If SightOrientation = 0 Then
                        If SightSelectedIndex = SightNDisplayed Then
                            SightSelectedIndex = 1
                        Else
                            SightSelectedIndex += 1
                        End If
                    ElseIf SightNDisplayed <= SightNCol Then
                        If SightSelectedIndex = SightNDisplayed Then
                            SightSelectedIndex = 1
                        Else
                            SightSelectedIndex += 1
                        End If
                    Else
                        If SightSelectedIndex + SightNCol > SightNDisplayed Then
                            ' Moving off the bottom goes to the top of the next column, and from
                            ' the last column back to the first. For example, with 3 columns and 8
                            ' cells shown, 7 goes to 2 and 6 goes to 1.
                            SightSelectedIndex = (SightSelectedIndex Mod SightNCol) + 1
                        Else
                            SightSelectedIndex += SightNCol
                        End If
                    End If
                    SightHighlight(SightSelectedIndex, 0)

                Case System.Windows.Forms.Keys.Up

                    eventArgs.Handled = True
                    If SightOrientation = 0 Then
                        If SightSelectedIndex = 1 Then
                            SightSelectedIndex = SightNDisplayed
                        Else
                            SightSelectedIndex -= 1
                        End If
                    Else
                        Select Case SightSelectedIndex
                            Case Is > SightNCol
                                SightSelectedIndex -= SightNCol
                            Case 1
                                ' From cell 1, this wraps to the last cell when the grid is full
                                ' or fits in one row. Otherwise it starts at the bottom-right cell
                                ' and climbs until it reaches a shown cell. For example, with a
                                ' 3x3 grid and 8 shown, 9 becomes 6.
                                If SightNDisplayed = GetoutMaxNDisplay Then
                                    SightSelectedIndex = SightNDisplayed
                                ElseIf SightNDisplayed <= SightNCol Then
                                    SightSelectedIndex = SightNDisplayed
                                Else
                                    SightSelectedIndex = SightNCol * SightNRow
                                    Do While SightSelectedIndex > SightNDisplayed
                                        SightSelectedIndex -= SightNCol
                                    Loop
                                End If
                            Case Else
                                ' From cells 2 to SightNCol, this moves to the bottom of the
                                ' previous column. For example, with a 3x3 grid and 8 shown, 2
                                ' goes to 7 and 3 goes to 8.
                                SightSelectedIndex = SightSelectedIndex - 1 + SightNCol * (SightNRow - 1)
                                Do While SightSelectedIndex > SightNDisplayed
                                    SightSelectedIndex -= SightNCol
                                Loop
                        End Select
                        ' This stops the climbs from leaving the index below 1 when few cells are
                        ' shown.
                        If SightSelectedIndex < 1 Then
                            SightSelectedIndex = 1
                        End If
                    End If
                    SightHighlight(SightSelectedIndex, 0)

                Case System.Windows.Forms.Keys.Right

                    eventArgs.Handled = True
                    If SightOrientation = 0 Then
                        If SightNDisplayed <= SightNRow Then
                            If SightSelectedIndex = SightNDisplayed Then
                                SightSelectedIndex = 1
                            Else
                                SightSelectedIndex += 1
                            End If
                        Else
                            If SightSelectedIndex + SightNRow > SightNDisplayed Then
                                SightSelectedIndex = (SightSelectedIndex Mod SightNRow) + 1
                            Else
                                SightSelectedIndex += SightNRow
                            End If
                        End If
                    Else
                        If SightSelectedIndex = SightNDisplayed Then
                            SightSelectedIndex = 1
                        Else
                            SightSelectedIndex += 1
                        End If
                    End If
                    SightHighlight(SightSelectedIndex, 0)

                Case System.Windows.Forms.Keys.Left

                    eventArgs.Handled = True
                    If SightOrientation = 0 Then
                        Select Case SightSelectedIndex
                            Case Is > SightNRow
                                SightSelectedIndex -= SightNRow
                            Case 1
                                ' This mirrors the Up handling for orientation 0, with rows and
                                ' columns swapped.
                                If SightNDisplayed = GetoutMaxNDisplay Then
                                    SightSelectedIndex = SightNDisplayed
                                ElseIf SightNDisplayed <= SightNRow Then
                                    SightSelectedIndex = SightNDisplayed
                                Else
                                    SightSelectedIndex = SightNRow * SightNCol
                                    Do While SightSelectedIndex > SightNDisplayed
                                        SightSelectedIndex -= SightNRow
                                    Loop
                                End If
                            Case Else
                                SightSelectedIndex = SightSelectedIndex - 1 + SightNRow * (SightNCol - 1)
                                Do While SightSelectedIndex > SightNDisplayed
                                    SightSelectedIndex -= SightNRow
                                Loop
                        End Select
                        If SightSelectedIndex < 1 Then
                            SightSelectedIndex = 1
                        End If
                    Else
                        If SightSelectedIndex = 1 Then
                            SightSelectedIndex = SightNDisplayed
                        Else
                            SightSelectedIndex -= 1
                        End If
                    End If
                    SightHighlight(SightSelectedIndex, 0)

                Case System.Windows.Forms.Keys.Enter

                    eventArgs.Handled = True
                    SightItemRemove(SightSelectedIndex)

                Case System.Windows.Forms.Keys.Escape

                    eventArgs.Handled = True
                    ToggleFullHeightMode()

            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub rtfSightFocus_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfSightFocus.Leave
        Call MeSightFocusLeave()
    End Sub
    Private Sub MeSightFocusLeave()

        Try

            SightHasFocusFlag = False
            lblBackground.BackColor = System.Drawing.SystemColors.InactiveCaption
            If ((SightSelectedIndex >= 1) AndAlso (SightSelectedIndex <= SightNDisplayed)) Then
                With lblSightCallName(SightSelectedIndex)
                    .ForeColor = System.Drawing.SystemColors.InactiveCaptionText
                    .BackColor = System.Drawing.SystemColors.InactiveCaption
                End With
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    '------------------------------------------------------------------------------------
    '   OTHER ROUTINES
    '------------------------------------------------------------------------------------

    '   timerHideMain to do MainHide.
    '
    '   timerTimeOfDay updates the time left display.
    '

    Private Sub timerHideMain_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timerHideMain.Tick
        ' The timer is stopped first so MainHide runs only once per start of the timer.
        timerHideMain.Stop()
        MainHide(True)
    End Sub

    '------------------------------------------------------------------------
    '    Catch TimerTimeOfDay.Tick
    '    Also, update lblTimeUntilReset
    '------------------------------------------------------------------------

    Private Sub timerTimeOfDay_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timerTimeOfDay.Tick

        ' This is checked before the re-entry flag is set, so skipping here leaves the flag
        ' untouched.
        If MusicSemaphoreNoPeriodic > 0 Then Exit Sub

        Static TimerEntered As Boolean = False

        ' This blocks re-entry of the tick. The flag is cleared after Try/Catch, so an exception
        ' does not stop later updates.
        If TimerEntered Then
            Exit Sub
        Else
            TimerEntered = True
        End If

        Static lastC As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(555)

        Try
            If MusicPlayerLoadedFlag Then
                If panelTimeUntilReset.Visible Then
                    Dim c As System.Drawing.Color
                    Dim secondsLeft As Integer
                    secondsLeft = FormMusicPlayer.GetSecondsLeft()
                    If secondsLeft <= 20 Then
                        ' Seven colours change once per second over the last 20 seconds and repeat
                        ' every 7 seconds. So 20, 13 and 6 share a colour, as do 14 and 7. Zero or
                        ' less gets the control colour.
                        Select Case secondsLeft
                            Case 14, 7
                                c = ColorFromHtmlColorStr("#C0C0FF")
                            Case 13, 6, 20
                                c = ColorFromHtmlColorStr("#C0E0FF")
                            Case 12, 5, 19
                                c = ColorFromHtmlColorStr("#C0FFFF")
                            Case 11, 4, 18
                                c = ColorFromHtmlColorStr("#C0FFC0")
                            Case 10, 3, 17
                                c = ColorFromHtmlColorStr("#FFFFC0")
                            Case 9, 2, 16
                                c = ColorFromHtmlColorStr("#FFC0C0")
                            Case 1, 8, 15
                                c = ColorFromHtmlColorStr("#FFC0FF")
                            Case Else
                                c = System.Drawing.SystemColors.Control
                        End Select
                    Else
                        c = System.Drawing.SystemColors.Control
                    End If
                    ' BackColor is assigned only when the colour changes, not on every tick.
                    If lastC <> c Then
                        lastC = c
                        panelTimeUntilReset.BackColor = c
                    End If
                    lblTimeUntilReset.Text = secondsLeft.ToString
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        TimerEntered = False

    End Sub

    '
    '
    '    NEW STYLE TOOLBAR HANDLING
    '
    '

    Private Sub ToolbarMain_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarMain.ItemClicked
        ' Clicks are ignored while an earlier click is still being handled. The flag is cleared
        ' after Try/Catch, so an exception does not lock the toolbar.
        Static Semaphore As Boolean = False

        If Semaphore Then Exit Sub
        Semaphore = True
        Try

            Dim TVal As Double
            ' Tags are parsed with Val and matched against the TT slots. A tag that matches no
            ' slot does nothing.
            TVal = Val(eventArgs.ClickedItem.Tag)

            If TVal = TT(0) Then
                '
                '    Give the focus to the music player window
                '
                GiveFocus(0)
                MusicPlayerSetFocus()
            ElseIf TVal = TT(1) Then
                MusicLoadFromDatabaseShow()
            ElseIf TVal = TT(2) Then
                QuickListShow()
            ElseIf TVal = TT(3) Then
                MusicHistoryShow()
            ElseIf TVal = TT(4) Then
                CueSheetDatabaseShow()
            ElseIf TVal = TT(5) Then
                RoundCueDatabaseShow()
            ElseIf TVal = TT(6) Then
                LyricsDatabaseShow()
            ElseIf TVal = TT(7) Then
                MusicSpecialEventsShow()
            ElseIf TVal = TT(8) Then
                MusicQueueShow()
            ElseIf TVal = TT(9) Then
                '
                '    Handle raw sequence creation here.
                '

                Call SeqEditOldOrNew("", -1, 3)

            ElseIf TVal = TT(10) Then
                MeTextColors()
            ElseIf TVal = TT(11) Then
                MeFontPrimary()
            ElseIf TVal = TT(SORT_BY_SEQ_ID_DESC) Then
                ChangeScreenMode(1, 0)
            ElseIf TVal = TT(SORT_BY_CREATION_DATE_DESC) Then
                ChangeScreenMode(2, 0)
            ElseIf TVal = TT(SORT_BY_DIFFICULTY_DESC) Then
                ChangeScreenMode(3, 0)
            ElseIf TVal = TT(SORT_BY_TLM_DESC) Then
                MeToggleGrabMode()
            ElseIf TVal = TT(16) Then
                MeShuffleOrSortAll(1)
            ElseIf TVal = TT(17) Then
                MePreferences()
            ElseIf TVal = TT(18) Then
                MeFindText()
            ElseIf TVal = TT(19) Then
                FindText(1, 1, False)
            ElseIf TVal = TT(20) Then
                FindText(1, -1, False)
            ElseIf TVal = TT(21) Then
                Call MeFindBySeqId()
            ElseIf TVal = TT(22) Then
                Call MeFindAll()
            ElseIf TVal = TT(23) Then
                MeHelp()
            ElseIf TVal = TT(24) Then
                Call MeShowPreferences(32)
            ElseIf TVal = TT(25) Then
                EllavanChestDefNewWindow(-1, 0)
            ElseIf TVal = (TT(26)) Then
                MeDanceProperties()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Semaphore = False
    End Sub


    Private Sub MeToggleGrabMode()

        Try
            'Toggle flag
            DanceViewSettings.DragEnabledFlag = Not DanceViewSettings.DragEnabledFlag
            ' The setting is written to the registry so it survives restarts, and the button is
            ' then updated to match.
            Call RegistryWriteBoolean("DanceViewSettings.DragEnabledFlag", DanceViewSettings.DragEnabledFlag)
            Call UpdateDragDrop()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    '
    '
    '   BEGIN: Toolbar button for SightCall
    '
    '

    Private Sub ToolbarSightCall_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarSightCall.ItemClicked
        ' This is the same re-entry guard as in ToolbarMain_ItemClicked.
        Static Semaphore As Boolean = False
        If Semaphore Then Exit Sub
        Semaphore = True

        Dim TVal As Double
        TVal = Val(eventArgs.ClickedItem.Tag)

        If TVal = TS(0) Then
            SightRowColChange()
        ElseIf TVal = TS(1) Then
            SightUseCountReset()
        ElseIf TVal = TS(2) Then
            SightRandomize(0, -1)
        ElseIf TVal = TS(3) Then
            SightRandomize(-1, -1)
        ElseIf TVal = TS(4) Then
            SightItemUndoRemove()
        ElseIf TVal = TS(5) Then
            SightListEdit()
        ElseIf TVal = TS(6) Then
            SightOrientationToggle()
        ElseIf TVal = TS(7) Then
            SightCallLevelSelect()
        ElseIf TVal = TS(8) Then
            SightCallListSelect()
        ElseIf TVal = TS(9) Then
            HelpDatabase.ShowUniqueId(77, 0)
        ElseIf TVal = TS(SIGHT_MAX_NROW) Then
            SightListView()
        End If

        Semaphore = False

    End Sub

    '
    '
    '   END: Toolbar button for SightCall
    '
    '


    '
    '
    '   BEGIN: Toolbar button for Getout
    '
    '


    Private Sub ToolbarGetout_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarGetout.ItemClicked
        Static Semaphore As Boolean = False
        If Semaphore Then Exit Sub
        Semaphore = True

        Dim TVal As Double
        TVal = Val(eventArgs.ClickedItem.Tag)

        If TVal = TG(0) Then
            GetoutProgression()
        ElseIf TVal = TG(1) Then
            GetoutGridCustomize()
        ElseIf TVal = TG(2) Then
            GetoutView()
        End If

        Semaphore = False
    End Sub

    '
    '
    '   END: Toolbar button for Getout
    '
    '

    Private Sub PerhapsBringCueSheetToForeground()

        Try

            Dim tryCueSheet As Boolean

            tryCueSheet = False

            ' Precedence: the never flag wins. Otherwise cue sheets come forward for all music,
            ' unless they are limited to singer or round music. In that case they come forward
            ' only when not auto-looping.
            If DanceViewSettings.CueSheetsNeverToForegroundFlag Then
                'Prohibit change to cuesheet
            ElseIf DanceViewSettings.CueSheetsOnlyForSCFlag = False Then
                tryCueSheet = True
            ElseIf MpSound.SingerFlag Or MpSound.RoundFlag Then
                If MpSound.AutoLoopOnFlag Then
                    'do nothing
                Else
                    tryCueSheet = True
                End If
            End If

            If tryCueSheet Then
                FrameChange(22)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


End Class
