Imports VB = Microsoft.VisualBasic
Imports DAO
Imports System.Math
Imports csds2.Csds2X
Imports csds2.MyMsgBox2X

Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form

    Private Sub EnableNonCfsForms(ByVal BoolVal As Boolean)
        'Disable/enable all forms except this one
        Try
            For Each FormX As Form In Application.OpenForms
                If FormX IsNot Me Then
                    With FormX
                        ' Hidden forms keep their Enabled state, and this form is never changed.
                        If .Visible Then .Enabled = BoolVal
                    End With
                End If
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub MessagePanelHide()
        'Approach:
        ' Hide Message panel

        If MessagePanelVisibleFlag Then
            ' Acts only when MessagePanelVisibleFlag is set; the panel's own Visible value is not
            ' checked.
            MessagePanelVisibleFlag = False
            panelMessage.Visible = False
        End If
    End Sub
    Private Sub MessagePanelCenter()
        'Approach:
        ' Center message panel on the active tab

        Dim ButtonLeft As Integer
        Dim ButtonTop As Integer
        Dim ButtonWidth As Integer
        Dim MessagePanelHeight As Integer
        Try
            ' -1 means no active frame, and SSTab(-1) would fail.
            If DvActiveFrameIndex <= -1 Then Exit Sub

            ' The panel is made 16 pixels wider than the label.
            ButtonWidth = lblMessage.Width + 16
            MessagePanelHeight = panelMessage.Height

            With SSTab(DvActiveFrameIndex)
                ' Integer division centres the panel in the tab. Example: Left 10, Width 500 and a
                ' panel 200 wide give 10 + 300 \ 2 = 160.
                ButtonLeft = .Left + (.Width - ButtonWidth) \ 2
                ButtonTop = .Top + (.Height - MessagePanelHeight) \ 2
            End With

            PanelMove(panelMessage, ButtonLeft, ButtonTop, ButtonWidth)
            panelMessage.BringToFront()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub SequenceUse()
        'Approach:
        ' If the current frame is not a sequence frame then
        '   Exit sub
        ' End if
        '
        ' If the # of sequences in frame = 0 then
        '   Exit sub
        ' End if
        '
        ' If the current frame is the 'used sequences' frame then
        '   Show message and exit sub
        ' End if
        '
        ' If DanceViewSettings.ConfirmUseFlag then
        '   Verify the user wants to move the sequence to the 'used sequences' frame
        '   If the user cancels then
        '       Exit sub
        '   End if
        ' End if
        '
        ' Move the sequence from the active frame to the 'used sequences' frame
        Dim Response As MsgBoxResult
        Dim Prompt As String
        Dim DoNotShowAgainBoolean As Boolean
        Dim SeqDbName As String
        Dim SeqIndex As Integer
        Dim PromptSeqDbAndSeqIndexStr As String
        Dim SavedFlag As Boolean

        Try
            If Not IsSequenceFrame(DvActiveFrameIndex) Then Exit Sub
            If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame <= 0 Then Exit Sub

            MessagePanelHide()

            'Use doesn't do anything if the sequence is already a used sequence
            If DvActiveFrameIndex = 20 Then
                Prompt = "Sequence already marked as used"
                MyMsgBox2NoReturn(Prompt, VB.MsgBoxStyle.Exclamation, "Use Sequence", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            ' A checked box turns the prompt off and saves that to the registry whatever the
            ' answer. A No with the box checked still stops future prompts.
            If DanceViewX.DanceViewSettings.ConfirmUseFlag Then
                SeqDbName = String.Empty
                SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)
                If SeqIndex <= -1 Then Exit Sub

                PromptSeqDbAndSeqIndexStr = SeqDbName & "-" & CStr(SeqIndex)
                Prompt = PromptSeqDbAndSeqIndexStr & vbCrLf & vbCrLf & "Move this sequence to the 'Used Sequences' frame?"
                Response = MyMsgBox2Checkbox(Prompt, VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, "Confirm Use Sequence", "Do not show this prompt again", DoNotShowAgainBoolean, _
                                             MMB2.MICROPHONE, 8706, 0, 0, "", "", "")

                'True if the 'do not show prompt' was checked
                If DoNotShowAgainBoolean Then
                    DanceViewX.DanceViewSettings.ConfirmUseFlag = False
                    RegistryWriteBoolean("DanceViewSettings.ConfirmUseFlag", DanceViewX.DanceViewSettings.ConfirmUseFlag)
                End If
            Else
                ' With the prompt off, the move goes ahead without SeqIndex being looked up or
                ' checked.
                Response = vbYes
            End If

            If Response = vbYes Then
                MoveSequenceFromActiveFrame(20, 1, SavedFlag)

            Else
                MessagePanelHide()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub SequenceHold()
        'Approach:
        ' If the current frame is not a sequence frame then
        '   Exit sub
        ' End if
        '
        ' If the # of sequences in frame = 0 then
        '   Exit sub
        ' End if
        '
        ' If the current frame is the 'hold sequences' frame then
        '   Show message and exit sub
        ' End if
        '
        ' If DanceViewSettings.ConfirmHoldFlag then
        '   Verify the user wants to move the sequence to the 'hold sequences' frame
        '   If the user cancels then
        '       Exit sub
        '   End if
        ' End if
        '
        ' Move the sequence from the active frame to the 'hold sequences' frame
        Dim Response As MsgBoxResult
        Dim Prompt As String
        Dim DoNotShowAgainBoolean As Boolean
        Dim SeqIndex As Integer
        Dim SeqDbName As String
        Dim TitleStr As String
        Dim SavedFlag As Boolean

        Try
            If Not IsSequenceFrame(DvActiveFrameIndex) Then Exit Sub
            If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame <= 0 Then Exit Sub

            ' Looked up before the checks because the message shown after the move uses the name
            ' and index too, not only the prompt.
            SeqDbName = String.Empty
            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)

            MessagePanelHide()

            'Hold doesn't do anything if the sequence is already a hold sequence
            If DvActiveFrameIndex = 21 Then
                Prompt = "Sequence is already Held"
                MyMsgBox2NoReturn(Prompt, VB.MsgBoxStyle.Exclamation, "Hold Sequence", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            If DanceViewX.DanceViewSettings.ConfirmHoldFlag Then
                If SeqIndex <= -1 Then Exit Sub

                TitleStr = SeqDbName & "-" & SeqIndex
                Prompt = TitleStr & vbCrLf & vbCrLf & "Move this sequence to the 'Held Sequences' frame?"
                Response = MyMsgBox2Checkbox(Prompt, VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, "Confirm Hold Sequence", "Do not show this prompt again", DoNotShowAgainBoolean, _
                                             MMB2.MICROPHONE, 8706, 0, 0, "", "", "")

                'True if the 'do not show prompt' was checked
                If DoNotShowAgainBoolean Then
                    DanceViewX.DanceViewSettings.ConfirmHoldFlag = False
                    RegistryWriteBoolean("DanceViewSettings.ConfirmHoldFlag", DanceViewX.DanceViewSettings.ConfirmHoldFlag)
                End If
            Else
                Response = vbYes
            End If

            If Response = vbYes Then
                MoveSequenceFromActiveFrame(21, 1, SavedFlag)
                ' The panel reports the move only when SavedFlag is set.
                If SavedFlag Then MeMessagePanelShow(SeqDbName & "-" & SeqIndex & " moved to 'Held Sequences' (Ctrl+F2)")

            Else
                MessagePanelHide()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub RemoveCurrentSequence()
        'Approach:
        ' If the # of sequences in frame = 0 then
        '   Exit sub
        ' End if
        '
        ' If DanceViewSettings.ConfirmRemoveFlag then
        '   Verify the user wants to remove the sequence
        '   If the user cancels then
        '       Exit sub
        '   End if
        ' End if
        '
        ' Save identity of removed sequence
        ' Remove the sequence (link only)
        Dim Response As MsgBoxResult
        Dim Prompt As String
        Dim DoNotShowAgainBoolean As Boolean
        Dim SeqDbName As String = String.Empty
        Dim SeqIndex As Integer
        Dim Msg As String
        Dim SavedFlag As Boolean

        Try
            'Exit sub if this is not a sequence frame
            If Not IsSequenceFrame(DvActiveFrameIndex) Then Exit Sub
            If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame <= 0 Then Exit Sub

            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)
            If SeqIndex <= -1 Then Exit Sub

            If DanceViewX.DanceViewSettings.ConfirmRemoveFlag Then
                Prompt = SeqDbName & "-" & SeqIndex
                Msg = Prompt & vbCrLf & vbCrLf & "Remove this sequence from the dance?"
                Response = MyMsgBox2Checkbox(Msg, VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, "Confirm Remove Sequence", "Do not show this prompt again", DoNotShowAgainBoolean, _
                                            MMB2.MICROPHONE, 8706, 0, 0, "", "", "")

                'True if the 'do not show prompt' was checked
                If DoNotShowAgainBoolean Then
                    DanceViewX.DanceViewSettings.ConfirmRemoveFlag = False
                    RegistryWriteBoolean("DanceViewSettings.ConfirmRemoveFlag", DanceViewX.DanceViewSettings.ConfirmRemoveFlag)
                End If
            Else
                Response = VB.MsgBoxResult.Yes
            End If

            If Response = VB.MsgBoxResult.Yes Then
                'Save identity of removed sequence to enable undo
                RemovedSeqSeqDbName = SeqDbName
                RemovedSeqSeqIndex = SeqIndex
                RemovedSeqFrameIndex = DvActiveFrameIndex
                ' SeqIndex already passed the -1 check above, so this always enables the item.
                mnuUndoLastRemove.Enabled = (RemovedSeqSeqIndex <> -1)

                ' The remove passes -1, -1, where Use and Hold pass a frame index and 1.
                MoveSequenceFromActiveFrame(-1, -1, SavedFlag)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub UpdateTabCaption(ByVal PassedFrameIndex As Integer)
        Try
            If FrameIndexIsValid(PassedFrameIndex) = False Then Exit Sub

            TabPage(PassedFrameIndex).Text = Ampersand(TabCaptionGet(PassedFrameIndex))
            TabPage(PassedFrameIndex).Refresh()
            SSTab(PassedFrameIndex).Refresh()
            ' UpdateButtons runs after the caption is set because it places the buttons from the
            ' caption's width.
            UpdateButtons()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Places cmdUse, then cmdHold and cmdHeldMoveToAnotherFrame at one spot, to the right of the
    ''' active tab's caption.
    ''' </summary>
    Private Sub UpdateButtons()
        Dim ButtonLeft As Integer
        Dim ButtonTop As Integer
        Try
            ' This is the same 0-37 range TabCaptionGet handles. Any other value, including -1,
            ' leaves the buttons where they are.
            If DvActiveFrameIndex < 0 Or DvActiveFrameIndex > 37 Then Exit Sub

            'Set left position for first button: tab left plus the width of the longest label
            With lblHiddenTitle
                .Font = SSTab(DvActiveFrameIndex).Font
                .Text = "MM" & TabPage(DvActiveFrameIndex).Text    'Add 2 m's for spacing between buttons
                ' lblHiddenTitle gets the tab's font and caption so its Width measures that
                ' caption. That width is added to the tab's left edge.
                ButtonLeft = SSTab(DvActiveFrameIndex).Left + .Width
            End With

            'Set top position for the buttons
            ButtonTop = SSTab(DvActiveFrameIndex).Top - 16
            ' Clamped to the form's top edge. Example: a tab Top of 10 gives -6, which is stored
            ' as 0.
            If ButtonTop < 0 Then ButtonTop = 0

            ButtonMove(cmdUse, ButtonLeft, ButtonTop, -1)
            ' Leaves 8 pixels between cmdUse and cmdHold.
            ButtonLeft = ButtonLeft + cmdUse.Width + 8

            ButtonMove(cmdHold, ButtonLeft, ButtonTop, -1)

            'This button has the same position and height as cmdHold but is a little more narrow
            ButtonMove(cmdHeldMoveToAnotherFrame, ButtonLeft, ButtonTop, -1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the tab text for frames 0-37. Any other index, or an exception, returns "&lt;BAD
    ''' VALUE&gt;".
    ''' </summary>
    Private Function TabCaptionGet(ByVal PassedFrameIndex As Integer) As String
        'Approach:
        ' Return tab caption
        Dim TitleStr As String = String.Empty
        Dim TitlePrefixStr As String = String.Empty
        Dim ReturnValue As String
        Dim FrameCaptionSuffix As String
        Dim SequenceIndex As Integer
        Dim RecIndex As Integer
        Dim [Continue] As Boolean
        Dim LastRecIndex As Integer

        Try
            'Get Title
            FrameGetTitleInfo(PassedFrameIndex, TitlePrefixStr, TitleStr, 1)

            'Format caption depending on PassedFrameIndex
            Select Case PassedFrameIndex
                Case 0 To 21
                    SequenceIndex = 1

                    'Frames 0 - 21 (Including the unused sequence frames and the hold frame) are sequence frames
                    'Find frame suffix for caption (Ex: Break (2/3))
                    With FrameInfoRec(PassedFrameIndex)
                        RecIndex = .DanceFrameRecIndex
                    End With

                    ' With no current record the suffix is a fixed "[0]" with no total.
                    If RecIndex = -1 Then
                        FrameCaptionSuffix = TitleStr & "  [0]"

                    Else

                        ' Finds the current record's 1-based position by following Bptr toward the
                        ' head, adding one for each hop. Example: the third record from the head
                        ' takes two hops, SequenceIndex ends at 3, and a frame of 5 sequences
                        ' gives "[3 / 5]".
                        [Continue] = True
                        LastRecIndex = DanceFrameRecArray.Length - 1
                        While [Continue]
                            ' An index outside the array stops the walk and shows -2 as the
                            ' position, e.g. "[-2 / 5]". The -1 lower bound never trips inside the
                            ' loop, because a Bptr of -1 ends the walk first.
                            If RecIndex < -1 Or RecIndex > LastRecIndex Then
                                [Continue] = False
                                'Bad entry in DanceFrameRecArray (circular list)
                                SequenceIndex = -2
                            Else

                                With DanceFrameRecArray(RecIndex)
                                    If .Bptr = -1 Then
                                        [Continue] = False
                                    Else
                                        SequenceIndex += 1
                                        RecIndex = .Bptr
                                    End If
                                End With
                            End If
                        End While

                        FrameCaptionSuffix = TitleStr & "  [" & CStr(SequenceIndex) & " / " & CStr(FrameInfoRec(PassedFrameIndex).NSeqInFrame) & "]"
                    End If

                ' Document frames use the document title alone, with neither TitleStr nor a count.
                Case 24 To 35
                    'Pictures and Docs Set Base Title (No index in title)
                    FrameCaptionSuffix = DocTitle(DocIndexFromFrameIndex(PassedFrameIndex))

                Case 22
                    FrameCaptionSuffix = "Cue Sheet"

                Case 23
                    FrameCaptionSuffix = "Lyrics"

                Case 36
                    FrameCaptionSuffix = "Sight Call"
                    ' Replace removes every "sc_" in the name, not only a leading one.
                    If SightListName.Length > 0 Then
                        FrameCaptionSuffix = FrameCaptionSuffix & " - " & SightListName.Replace("sc_", "")
                    End If

                Case 37
                    FrameCaptionSuffix = "Getouts"

                Case Else
                    Exit Try

            End Select

            'Add leading spaces to Title if needed
            If TitlePrefixStr.Length > 0 Then
                ' Two spaces separate a non-empty prefix from the suffix; an empty prefix adds
                ' nothing.
                TitlePrefixStr = TitlePrefixStr & "  "
            End If
            ReturnValue = TitlePrefixStr & FrameCaptionSuffix

            Return ReturnValue

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return "<BAD VALUE>"
    End Function
    Private Sub MeSeqMoveToAnotherFrame()
        'Approach:
        ' If this is not a sequence frame then
        '   Exit sub
        ' End if
        '
        ' Exit sub if the # of sequences in frame <= 0
        '
        ' Get Db name and sequence index
        ' Get FrameCaption and TitleStr
        ' Get move to MoveToFrameIndex, MoveToInd, and ReturnValue
        ' If user selected OK then
        '   Move the current sequence to MoveToFrameIndex, MoveToInd
        ' End if

        Dim FrameCaption As String = String.Empty
        Dim TitleStr As String = String.Empty
        Dim MoveToFrameIndex As Integer
        Dim MoveToInd As Integer
        Dim ReturnValue As MsgBoxResult
        Dim SeqDbName As String = String.Empty
        Dim SeqIndex As Integer
        Dim SeqDbAndSeqIndexStr As String
        Dim SavedFlag As Boolean

        Try
            'Exit sub if this is not a sequence frame
            If Not IsSequenceFrame(DvActiveFrameIndex) Then Exit Sub
            If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame <= 0 Then Exit Sub

            'Get Db name and sequence index
            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)
            If SeqIndex <= -1 Then Exit Sub
            SeqDbAndSeqIndexStr = SeqDbName & "-" & SeqIndex

            'Get FrameCaption and TitleStr
            FrameGetTitleInfo(DvActiveFrameIndex, FrameCaption, TitleStr, 1)

            'Get move to MoveToFrameIndex, MoveToInd, and ReturnValue
            Dim Dlg As New frmDanceMoveSeq
            Dlg.FormCaption = SeqDbAndSeqIndexStr & " -- Move Sequence"
            Dlg.HeaderStr = "Move sequence " & SeqDbAndSeqIndexStr
            Dlg.FromStr = FrameCaption.TrimStart() & TitleStr
            Dlg.FrameIndexToSkip = DvActiveFrameIndex
            Dlg.ShowDialog()
            ReturnValue = Dlg.ReturnValue

            If ReturnValue = vbOK Then
                ' The destination values are read only on OK. On any other result the sub exits
                ' before they are used.
                MoveToFrameIndex = Dlg.DestFrameIndex
                MoveToInd = Dlg.MoveToInd
            End If
            Dlg.Dispose()
            Dlg = Nothing

            'If user selected OK then
            '   Move the current sequence to MoveToFrameIndex, MoveToInd
            If ReturnValue <> vbOK Then Exit Sub

            MoveSequenceFromActiveFrame(MoveToFrameIndex, MoveToInd, SavedFlag)
            UpdateAllFrames(0)

            'Update small rtf str if required
            If MoveToFrameIndex <> DvActiveFrameIndex AndAlso DvDanceInfoRec.DvScreenMode <> 2 Then
                ' Only a destination other than the active frame, with DvScreenMode not 2, gets
                ' its small RTF text loaded.
                UseSmallRtfStr(MoveToFrameIndex)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub UseSmallRtfStr(ByVal PassedFrameIndex As Integer)
        Dim RtfStr As String
        Try
            RtfStr = FrameInfoRec(PassedFrameIndex).SmallRtfStr
            ' A null SmallRtfStr becomes an empty string before it is assigned.
            If String.IsNullOrEmpty(RtfStr) Then RtfStr = ""

            With RichTextBox1(PassedFrameIndex)
                Try
                    .Rtf = RtfStr
                Catch RtfEx As Exception
                    ' RichTextBox.Rtf throws on text that is not valid RTF. The text is then shown
                    ' as plain text, with the font size set to 10.
                    .Font = FontChangeSize(.Font, 10)
                    .Text = RtfStr
                End Try
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Only frames 0-19 and 24-35 have editable titles. For any other index the sub only saves data
    ''' and refreshes.
    ''' </summary>
    Public Sub EditFrameTitle(ByVal PassedFrameIndex As Integer)
        'Approach:
        ' Save edit data
        ' Edit frame title
        ' Update screen
        Dim EditOkFlag As Boolean
        Dim MusicFileChangedFlag As Boolean
        Dim DocIndex As Integer

        Try
            'Save edit data
            DanceSaveData()

            'Edit frame title
            Select Case PassedFrameIndex
                Case 0 To 19
                    DanceFrameTitleEdit(DvDanceName, PassedFrameIndex, EditOkFlag)
                    ' A cancelled edit leaves through Exit Sub, so RefreshDisplay is skipped.
                    If Not EditOkFlag Then Exit Sub

                    ' The dance record is reread so SetCaption sees the new title.
                    DanceInfoRecRead(DvDanceName, DvDanceInfoRec, MusicFileChangedFlag)
                    SetCaption(PassedFrameIndex)

                Case 24 To 35
                    DocIndex = DocIndexFromFrameIndex(PassedFrameIndex)
                    DanceDocumentTitleEdit(DvDanceName, DocIndex, EditOkFlag)
                    If Not EditOkFlag Then Exit Sub

                    DocumentGetPathnames()
                    With mnuNavigateToDocument(DocIndex)
                        .Text = Ampersand(DocTitle(DocIndex))
                        .ShortcutKeyDisplayString = ShortcutStrFromDocIndex(DocIndex)
                    End With
                    UpdateTabCaption(PassedFrameIndex)
            End Select

            'The edit may have changed the screen
            RefreshDisplay(1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub UpdateDateVisibility()
        'Approach
        '    mnuDisplayDates.Checked = DanceViewDisplay.ShowDates
        '    If DanceViewDisplay.ShowDates then
        '        RefreshDisplay(0)
        '    End if
        '    UpdateDateVisibility2()
        Try
            mnuDisplayDates.Checked = DanceViewDisplay.ShowDates
            If DanceViewDisplay.ShowDates Then RefreshDisplay(0)
            UpdateDateVisibility2()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub UpdateDateVisibility2()
        'Makes display visible only if
        '   ShowDates
        '   active frame is a sequence frame
        '   number of sequences in frame > 0
        Try
            Dim ShowDateFlag As Boolean = False
            Dim ShowHideFlag As Boolean = False

            If NVisibleFrame > 0 Then
                If IsSequenceFrame(DvActiveFrameIndex) Then
                    If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame > 0 Then
                        ShowDateFlag = DanceViewDisplay.ShowDates
                        ' cmdDateOpen shows only when dates could be shown but are turned off.
                        ' Outside a sequence frame that has sequences, all three controls are
                        ' hidden.
                        ShowHideFlag = Not ShowDateFlag
                    End If
                End If
            End If
            GridControlDate.Visible = ShowDateFlag
            cmdDateClose.Visible = ShowDateFlag
            cmdDateOpen.Visible = ShowHideFlag
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub UpdateResetCountdown()
        'Approach:
        ' Fix color and 'music ends in' / 'Auto Loop in' text
        ' Make panelTimeUntilReset visible if the music is playing
        Dim MakeVisibleBoolean As Boolean = False

        Try
            'Dont bother if the music player isn't loaded
            If MusicPlayerLoadedFlag AndAlso MpSound.FileLoadedFlag Then
                Dim HeaderStr As String
                Dim ForeColor As Drawing.Color

                If MpSound.AutoLoopOnFlag Then
                    HeaderStr = "Auto loop in"
                    ForeColor = BlueOrBlackColorSelectedForeGet()
                Else
                    HeaderStr = "Music ends in"
                    ForeColor = System.Drawing.SystemColors.WindowText
                End If

                lblTimeUntilHeader.Text = HeaderStr
                lblTimeUntilHeader.ForeColor = ForeColor
                lblTimeUntilTrailer.ForeColor = ForeColor

                MakeVisibleBoolean = True
            End If

            ' FullHeightFlag hides the panel even while a music file is loaded.
            panelTimeUntilReset.Visible = (MakeVisibleBoolean And Not FullHeightFlag)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Reorders the current record inside the active unused-sequence frame's doubly linked list.
    ''' Bptr points toward the head (FirstPtr) and Fptr toward the tail; the head has Bptr = -1 and
    ''' the tail has Fptr = -1. The record is unlinked first and then relinked at the requested
    ''' place, and the cases below depend on that order.
    ''' </summary>
    Private Sub MoveSeqWithinMainFrame(ByVal PassedPositionInd As MoveWithinEnumeration)
        'Approach:
        ' If re-entry flag set Then
        '   Exit Sub
        ' End If
        '
        ' Set re-entry flag
        '
        ' If this is not an unused sequence frame then exit sub
        '
        ' Set current record index, next record index, last record index
        '
        ' Delete 'current record' from frame's linked list
        '
        ' Insert 'current record' in another position according to PassedPositionInd
        '
        ' Update frame, buttons
        '
        ' Clear re-entry flag

        Static ReEntryFlag As Boolean

        Dim CurRecIndex As Integer
        Dim NextRecIndex As Integer
        Dim LastRecIndex As Integer
        Dim RecIndex1 As Integer

        Try
            'Set re-entry flag and exit routine
            If ReEntryFlag Then Exit Sub
            ' The Static flag blocks a nested call while a move is in progress. The outer call
            ' clears it at Done, also after a caught exception. A nested call leaves through Exit
            ' Sub, so it never clears the outer call's flag.
            ReEntryFlag = True

            'Exit sub if this is not an unused sequence frame
            If Not IsUnusedSequenceFrame(DvActiveFrameIndex) Then GoTo Done

            MousePointerX.MousePush(Me, True)

            'Set current record index, next record index, last record index
            CurRecIndex = FrameInfoRec(DvActiveFrameIndex).DanceFrameRecIndex
            ' NextRecIndex takes the Bptr neighbour (toward the head) and LastRecIndex the Fptr
            ' neighbour (toward the tail). Either one is -1 at that end of the list.
            With DanceFrameRecArray(CurRecIndex)
                NextRecIndex = .Bptr
                LastRecIndex = .Fptr
            End With

            'Change move position if required
            If PassedPositionInd = MoveWithinEnumeration.Previous AndAlso NextRecIndex = -1 Then
                ' Previous on the head record becomes First, and Next on the tail record becomes
                ' Last. This means the Previous and Next cases below always have a real neighbour
                ' to index.
                PassedPositionInd = MoveWithinEnumeration.First
            End If
            If PassedPositionInd = MoveWithinEnumeration.Next AndAlso LastRecIndex = -1 Then
                PassedPositionInd = MoveWithinEnumeration.Last
            End If

            'Delete 'current record' from frames linked list
            If NextRecIndex = -1 Then
                'End of list condition
                DvDanceInfoRec.Frame(DvActiveFrameIndex).FirstPtr = LastRecIndex
            Else
                DanceFrameRecArray(NextRecIndex).Fptr = LastRecIndex
            End If

            'Update Last pointer
            If LastRecIndex <> -1 Then
                ' After this the list no longer reaches CurRecIndex. CurRecIndex still holds its
                ' old pointers until a case below overwrites both of them.
                DanceFrameRecArray(LastRecIndex).Bptr = NextRecIndex
            End If

            'Insert 'current record' in another position according to PassedPositionInd
            Select Case PassedPositionInd

                ' FirstPtr read here is the head after unlinking, so the record goes ahead of
                ' whatever is left. In a one-record frame FirstPtr is -1 here, and the record
                ' becomes the only entry again.
                Case MoveWithinEnumeration.First
                    'Moving to first record
                    'Get first record index
                    RecIndex1 = DvDanceInfoRec.Frame(DvActiveFrameIndex).FirstPtr

                    'Fix up the current record
                    DanceFrameRecArray(CurRecIndex).Bptr = -1
                    DanceFrameRecArray(CurRecIndex).Fptr = RecIndex1

                    'Fix up the first next sequence as needed
                    If RecIndex1 <> -1 Then
                        DanceFrameRecArray(RecIndex1).Bptr = CurRecIndex
                    End If

                    'Make the current sequence the first sequence in the frame
                    DvDanceInfoRec.Frame(DvActiveFrameIndex).FirstPtr = CurRecIndex

                ' Example: head to tail A B C D with C current. Unlinking gives A B D, RecIndex1
                ' becomes A, and C is linked between A and B, giving A C B D. When B was the head,
                ' RecIndex1 is -1 and C becomes the new head.
                Case MoveWithinEnumeration.Previous
                    'Moving to previous record
                    'Get next, next record index
                    RecIndex1 = DanceFrameRecArray(NextRecIndex).Bptr

                    With DanceFrameRecArray(CurRecIndex)
                        .Bptr = RecIndex1
                        .Fptr = NextRecIndex
                    End With

                    'Fix up the next sequence as needed
                    DanceFrameRecArray(NextRecIndex).Bptr = CurRecIndex

                    'Fix up the next next sequence as needed
                    If RecIndex1 = -1 Then
                        'Make the current sequence the first sequence in the frame
                        DvDanceInfoRec.Frame(DvActiveFrameIndex).FirstPtr = CurRecIndex
                    Else
                        DanceFrameRecArray(RecIndex1).Fptr = CurRecIndex
                    End If

                ' Example: A B C D with B current. Unlinking gives A C D, RecIndex1 becomes D, and
                ' B is placed between C and D, giving A C B D. When C was the tail, RecIndex1 is
                ' -1 and B becomes the tail.
                Case MoveWithinEnumeration.Next
                    'Moving to next record
                    ' Get next next record index
                    RecIndex1 = DanceFrameRecArray(LastRecIndex).Fptr

                    'Fix up the current sequence
                    With DanceFrameRecArray(CurRecIndex)
                        .Bptr = LastRecIndex
                        .Fptr = RecIndex1
                    End With

                    'Fix up the last sequence as needed
                    DanceFrameRecArray(LastRecIndex).Fptr = CurRecIndex

                    'Fix up the next next sequence as needed
                    If RecIndex1 <> -1 Then
                        DanceFrameRecArray(RecIndex1).Bptr = CurRecIndex
                    End If

                Case MoveWithinEnumeration.Last
                    'Moving to last record
                    'Get last record index
                    RecIndex1 = DvDanceInfoRec.Frame(DvActiveFrameIndex).FirstPtr
                    If RecIndex1 <> -1 Then
                        'Get last record pointer
                        Do While DanceFrameRecArray(RecIndex1).Fptr <> -1
                            ' The walk starts from the head after unlinking, so it never passes
                            ' through CurRecIndex. If nothing else is left, RecIndex1 stays -1 and
                            ' the record becomes the head.
                            RecIndex1 = DanceFrameRecArray(RecIndex1).Fptr
                        Loop
                    End If

                    'Fix up the current record
                    With DanceFrameRecArray(CurRecIndex)
                        .Bptr = RecIndex1
                        .Fptr = -1
                    End With

                    'Fix up the last record as needed
                    If RecIndex1 = -1 Then
                        DvDanceInfoRec.Frame(DvActiveFrameIndex).FirstPtr = CurRecIndex
                    Else
                        DanceFrameRecArray(RecIndex1).Fptr = CurRecIndex
                    End If
            End Select

            'Update frame, buttons
            UpdateFrameData(DvActiveFrameIndex)
            ' DanceFrameRecIndex is not changed, so the moved record stays the current one. Its
            ' neighbours changed, so the frame data and the nav buttons are refreshed.
            UpdateNavButtons()
            ' The pop pairs with the push above. The GoTo Done path leaves before the push, so it
            ' has nothing to pop.
            MousePointerX.MousePop(Me)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

Done:
        ReEntryFlag = False
    End Sub
    ''' <summary>
    ''' Sets toolbar and menu enable states from the active frame and from the current record's
    ''' linked-list neighbours. Nothing changes while the form is loading or when no dance view is
    ''' loaded.
    ''' </summary>
    Private Sub UpdateNavButtons()
        'Approach:
        ' If the form is initializing then
        '   Exit sub
        ' End if
        '
        ' If dance not loaded Then
        '   Exit Sub
        ' End If
        '
        ' If the current frame is an unused sequence frame then
        '   If this frame has > 1 sequence then
        '       EnableFlag = True
        '   Else
        '       EnableFlag = False
        '   End if
        ' Else
        '   EnableFlag = False
        ' End if
        '
        ' Set 'Sort A..Z, Z...A' enable
        '
        ' If the current frame is a sequence frame then
        '   EnableFlag = True
        ' else
        '   EnableFlag = False
        ' end if
        '
        ' Set nav buttons
        ' Update menu items' enabled status

        Dim EnableFlag As Boolean
        Dim UnusedSeqEnableFlag As Boolean
        Dim PreviousFlag As Boolean
        Dim NextFlag As Boolean

        Try
            'Exit sub if the form is being set up
            If FormLoadIpFlag Then Exit Sub
            If DanceViewLoadedFlag = False Then Exit Sub

            'Sort A..Z, Z...A
            UnusedSeqEnableFlag = IsUnusedSequenceFrame(DvActiveFrameIndex)

            If UnusedSeqEnableFlag Then
                If NVisibleFrame <= 0 Then
                    EnableFlag = False
                Else
                    ' TB(7) and TB(8) need an unused-sequence frame holding at least two
                    ' sequences.
                    EnableFlag = FrameInfoRec(DvActiveFrameIndex).NSeqInFrame >= 2
                End If
            Else
                EnableFlag = False
            End If
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(8), EnableFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(7), EnableFlag)

            'Make these controls visible if this is not the sight/getout frame
            EnableFlag = IsSequenceFrame(DvActiveFrameIndex)
            ' When NVisibleFrame <= 0, every sequence button is off, even on a sequence frame.
            If EnableFlag AndAlso NVisibleFrame <= 0 Then EnableFlag = False

            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(0), EnableFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(1), EnableFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(2), EnableFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(3), EnableFlag)

            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(4), EnableFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(5), EnableFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(6), EnableFlag)

            'Nav buttons
            PreviousFlag = False
            NextFlag = False

            'Determine PreviousFlag and NextFlag if this is a sequence frame and
            'it has at least one sequence
            If IsSequenceFrame(DvActiveFrameIndex) AndAlso NVisibleFrame > 0 Then

                'Get PreviousFlag and NextFlag from linked list pointers
                With FrameInfoRec(DvActiveFrameIndex)
                    If .DanceFrameRecIndex <> -1 Then
                        With DanceFrameRecArray(.DanceFrameRecIndex)
                            ' Previous needs a Bptr neighbour and Next needs an Fptr neighbour.
                            ' Both stay False when the frame has no current record
                            ' (DanceFrameRecIndex = -1).
                            PreviousFlag = (.Bptr <> -1)
                            NextFlag = (.Fptr <> -1)
                        End With
                    End If
                End With
            End If

            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(SIGHT_MAX_NROW), PreviousFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(11), PreviousFlag)
            mnuFirst.Enabled = PreviousFlag
            mnuPrev.Enabled = PreviousFlag

            ' Move-within items need the neighbour in that direction and an unused-sequence frame.
            ' Those are the only frames MoveSeqWithinMainFrame acts on.
            mnuMoveWithinToFirst.Enabled = (PreviousFlag And UnusedSeqEnableFlag)
            mnuMoveWithinToFirst2.Enabled = (PreviousFlag And UnusedSeqEnableFlag)
            mnuMoveWithinToPrevious.Enabled = (PreviousFlag And UnusedSeqEnableFlag)
            mnuMoveWithinToPrevious2.Enabled = (PreviousFlag And UnusedSeqEnableFlag)

            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(SORT_BY_SEQ_ID_DESC), NextFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TB(SORT_BY_CREATION_DATE_DESC), NextFlag)
            mnuNext.Enabled = NextFlag
            mnuLast.Enabled = NextFlag

            mnuMoveWithinToNext.Enabled = (NextFlag And UnusedSeqEnableFlag)
            mnuMoveWithinToNext2.Enabled = (NextFlag And UnusedSeqEnableFlag)
            mnuMoveWithinToLast.Enabled = (NextFlag And UnusedSeqEnableFlag)
            mnuMoveWithinToLast2.Enabled = (NextFlag And UnusedSeqEnableFlag)

            ' The parent menu depends only on the frame type. On a one-sequence unused frame it
            ' stays enabled while all of its items are disabled.
            mnuMoveWithinFrameXXX.Enabled = UnusedSeqEnableFlag

            'Find button
            UpdateFind()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub UpdateFind()
        'Approach:
        ' Enable find items if this is a sequence frame

        Try
            Dim FlagX As Boolean

            'Find text menu item, toolbar button
            FlagX = IsSequenceFrame(DvActiveFrameIndex)
            mnuFindText.Enabled = FlagX
            ToolbarRoutX.TbButtonEnable(ToolbarMain, TT(18), FlagX)

            'Find next, find previous
            If FlagX Then FlagX = SeqFindSearchSpecified(DanceViewFind)
            ' Find next and find previous need a sequence frame and a search that is already
            ' specified. On other frames the search check is skipped.
            mnuFindNext.Enabled = FlagX
            mnuFindPrevious.Enabled = FlagX
            ToolbarRoutX.TbButtonEnable(ToolbarMain, TT(19), FlagX)
            ToolbarRoutX.TbButtonEnable(ToolbarMain, TT(20), FlagX)

            'SightListFill, Find by SeqId, Find all
            'Get FlagX
            FlagX = (FrameInfoRec(20).NSeqInFrame > 0)
            ' Find by SeqId and Find all are enabled when frame 20 or any of frames 0-19 holds a
            ' sequence. Frame 21 is not counted, and the loop stops at the first non-empty frame.
            Dim FrameIndex As Integer = -1
            While FlagX = False AndAlso FrameIndex < 19
                FrameIndex += 1
                If FrameInfoRec(FrameIndex).NSeqInFrame > 0 Then FlagX = True
            End While

            mnuFindBySeqId.Enabled = FlagX
            mnuFindAll.Enabled = FlagX
            ToolbarRoutX.TbButtonEnable(ToolbarMain, TT(21), FlagX)
            ToolbarRoutX.TbButtonEnable(ToolbarMain, TT(22), FlagX)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
