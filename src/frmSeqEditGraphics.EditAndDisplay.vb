Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Friend Class frmSeqEditGraphics

    ' Toolbar1 buttons by TB() slot.
    Private Const TB_SAVE As Integer = 0, TB_UNDO_ALL As Integer = 1, TB_PRINT As Integer = 2, TB_PROPERTIES As Integer = 3
    Private Const TB_NEW_SEQ As Integer = 4, TB_EDIT_SEQ As Integer = 5, TB_HISTORY As Integer = 6, TB_SAME_DB_NEW As Integer = 7
    Private Const TB_PREVIOUS As Integer = 8, TB_NEXT As Integer = 9, TB_EDIT_TEXT As Integer = 10, TB_FIND_CALL As Integer = 11
    Private Const TB_FIND_GETOUT As Integer = 12, TB_PROGRESSION As Integer = 13, TB_ADD_TO_DANCE As Integer = 14, TB_FONT As Integer = 15
    Private Const TB_HELP As Integer = 16
    ' ToolbarEditBottom buttons by TBB() slot.
    Private Const TBB_EXECUTE As Integer = 0, TBB_UNDO_LINE As Integer = 1, TBB_UNDO_ALL As Integer = 2, TBB_CLEAR As Integer = 3
    Private Const TBB_NEW_LINE As Integer = 4
    ' ToolbarListXX buttons by TS() slot.
    Private Const TS_VIEW_LIST As Integer = 0, TS_INSERT As Integer = 1, TS_EDIT_USE As Integer = 2, TS_REMOVE As Integer = 3

    Private Const REG_PICTURE_LAYOUT As String = "SeqEditGraphicsPictureLayout"
    Private Const REG_DANCER_SIZE As String = "SeqEditGraphicsDancerSize"
    ''' <summary>
    ''' Holds the four engine switches as bits (1 NoExpandFlag, 2 NoExtrapolateFlag, 4 NoSplitFlag,
    ''' 8 NoFuzzyFlag); Me_Load unpacks them and Me_FormClosed packs them again, so NoSplit plus
    ''' NoFuzzy stores 12.
    ''' </summary>
    Private Const REG_DEBUG_FLAGS As String = "SeqEditGraphicsXeqFlags"
    ''' <summary>
    ''' Bounds applied to the stored dancer size on load: a stored 100 becomes 80, and a stored 5
    ''' becomes 12.
    ''' </summary>
    Private Const DANCER_SIZE_MIN As Integer = 12, DANCER_SIZE_MAX As Integer = 80

    ''' <summary>
    ''' Text of the stored sequence as GetOrig last read it; it is empty for a new or empty
    ''' sequence, so it equals CurrentText while no line is processed.
    ''' </summary>
    Private OrigText As String = String.Empty
    ' The danced lines and the edit buffer as TextRestore left them (a sequence whose lines can't
    ' all be danced keeps the rest in the buffer), after a save the lines saved.
    Private RestoredText As String = String.Empty
    ''' <summary>
    ''' Taken from the database's first record, not from the sequence record, and compared with the
    ''' list combo to tell whether the list changed.
    ''' </summary>
    Private OrigListName As String = String.Empty
    ''' <summary>
    ''' Print-list membership as last written; UpdatePrintStatus calls SeqsInPrintListUpdate only
    ''' when the check box differs from this.
    ''' </summary>
    Private InPrintListFlag As Boolean
    Private PictureLayout As Integer = 1 ' 0 = after only (join), 1 = side by side, 2 = one above the other
    Private DancerSize As Integer = 32
    ''' <summary>
    ''' Last positive snapshot index reported by the engine; it enables the last-snapshot menu item
    ''' and keeps its value when a later call reports none.
    ''' </summary>
    Private LastSnapshotRecIndex As Integer
    Private DisplayGridFlag As Boolean
    Private DebugFlag As Boolean
    Private NoExpandFlag, NoExtrapolateFlag, NoSplitFlag, NoFuzzyFlag As Boolean
    ''' <summary>
    ''' UpdateEditHelp acts only when the wanted state differs from this value, so the first time
    ''' the help is to be hidden, the panel changes and MeResize lays out the buffer again.
    ''' </summary>
    Private EditHelpShownFlag As Boolean = True

#Region "Sequence in and out"

    ''' <summary>
    ''' Shows sequence PrSeqDbName-PrSeqIndex4: reads it, runs its lines through the engine from the
    ''' squared-up set (ProcessAllLines) and puts its attributes on the form.
    ''' </summary>
    Private Sub EditStart()
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            ' The first record is read afresh each time a sequence is opened; on failure, the form
            ' keeps its previous contents and the message names the database and index.
            SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(PrSeqDbName, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(Ier, PrSeqDbName & "-" & CStr(PrSeqIndex4)))
                Exit Sub
            End If
            ' Dancer count, hex flag, type and module range are database-wide, and they are copied
            ' into the fields that the engine and display use for this sequence.
            PrNDancer = SeqFirstRec.NDancer
            PrHexFlag = SeqFirstRec.HexFlag
            PrSeqSeqType = SeqFirstRec.SeqType
            PrSeqModuleFrom = SeqFirstRec.ModuleFrom
            PrSeqModuleTo = SeqFirstRec.ModuleTo
            Dim MaxLevelStr As String = String.Empty
            ' Fills both MaxLevelStr for the label and PrMaxLevelIndex, which ExecuteLine and the
            ' abbreviation expansion pass to CapFormatLine.
            SeqIoRoutX.SeqDbMaxLevelGet(PrSeqDbName, MaxLevelStr, PrMaxLevelIndex, 0)
            SeqTypeStr = SeqNumDancersToStrX.SeqNumDancersToStr(PrNDancer)
            lblSeqType.Text = SeqTypeStr & "   " & MaxLevelStr.Trim
            cmdHexAdjust.Visible = PrHexFlag
            cmdResolveToHome.Visible = (PrSeqSeqType = SEQ_TYPE_MODULE)

            ' GetOrig must run first: the SD-format check below reads OrigSeqRec, and TextRestore
            ' dances OrigText and selects OrigListName in the list combo, which is filled just
            ' before it.
            GetOrig()
            ' With SdFormatFlag set, ExecuteLine treats no line as a call, so every line of the
            ' sequence is kept without dancing.
            SdFormatFlag = (OrigSeqRec.FlagMask And SEQ_SD_STYLE_BIT) <> 0
            lblSdFormat.Visible = SdFormatFlag
            Csds2X.ListDatabase.ListPopulateComboBox(comboListName, 16)
            InPrintListFlag = Csds2X.SeqPrintList.ItemIsInList(PrSeqDbName, PrSeqIndex4)
            CheckBoxSetValue(chkPrintList, InPrintListFlag)
            TextRestore()

            ' History keys join the database name and index with "@"; the open sequence counts as
            ' one entry, which is why UpdateDep needs more than one entry to offer the history
            ' list.
            Csds2X.SeqHistory.Add(PrSeqDbName & "@" & CStr(PrSeqIndex4), "", "")
            SeqLastEditedX.SeqLastEditedPut(PrSeqDbName, PrSeqIndex4, 0)
            Dim Caption As String = PrSeqDbName & "-" & CStr(PrSeqIndex4)
            ' The description may be Nothing, and it is added to the caption only when it has text
            ' after trimming.
            If If(SeqFirstRec.Description, "").Trim.Length > 0 Then Caption = Caption & "  (" & SeqFirstRec.Description.Trim & ")"
            Me.Text = Caption & " -- Edit sequence [Graphics]"
            lblSeqId.Text = PrSeqDbName & "-" & CStr(PrSeqIndex4)
            ' Buttons and menus are refreshed once, after TextRestore has set the processed lines
            ' and the buffer they depend on.
            UpdateDep()
            Misc.SetFocusTo(rtfEditBuffer)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stored sequence as the original (OrigSeqRec, OrigText). A sequence past the end of
    ''' the database starts empty with the database defaults.
    ''' </summary>
    Private Sub GetOrig()
        OrigSeqRec = StoredSeqRec()
        ' A record with no text or a non-positive LenText counts as empty, so OrigText is empty
        ' instead of whatever SeqRecordToSeqText would make of it.
        If String.IsNullOrEmpty(OrigSeqRec.Text) OrElse OrigSeqRec.LenText <= 0 Then
            OrigText = String.Empty
        Else
            OrigText = SeqRecordRoutX.SeqRecordToSeqText(OrigSeqRec)
        End If
        ' Needs SeqFirstRec already read, which EditStart and SaveThisSequence both do before
        ' calling.
        OrigListName = If(SeqFirstRec.ListName, "").Trim
    End Sub

    ''' <summary>
    ''' The stored record of the sequence (a fresh copy); past the end of the database an empty one.
    ''' </summary>
    Private Function StoredSeqRec() As DatabaseCsdsX.SeqRecord
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim Rec As DatabaseCsdsX.SeqRecord
        ' Only indexes up to EndSeqIndex are read; a failed read falls through to the empty
        ' record, just like an index past the end.
        If PrSeqIndex4 <= SeqFirstRec.EndSeqIndex Then
            Rec = SeqIoRoutX.SeqDbDataRecGet(PrSeqDbName, PrSeqIndex4, 1, Ier)
            If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS Then Return Rec
        End If
        ' A new sequence starts from a record cleared with the database defaults held in
        ' SeqFirstRec.
        Rec = New DatabaseCsdsX.SeqRecord
        Rec.Initialize()
        SeqRecordRoutX.SeqRecordClear(Rec, SeqFirstRec)
        Return Rec
    End Function

    ''' <summary>
    ''' Puts the original text (run again from the start), star, difficulty, rating and list back
    ''' on the form.
    ''' </summary>
    Private Sub TextRestore()
        Try
            Dim NotFoundFlag As Boolean
            ' Star, difficulty, rating and list come from OrigSeqRec and OrigListName, so
            ' AttributesChanged reports no change straight after a restore.
            CheckBoxSetValue(chkStar, (OrigSeqRec.FlagMask And SEQ_STAR_BIT) <> 0)
            SeqRout2X.SeqFillComboDifficulty(comboDifficulty, OrigSeqRec.Difficulty)
            SeqRout2X.SeqFillComboRating(comboRating, OrigSeqRec.Rating)
            ComboBoxRoutX.ComboBoxSetListIndexByItem(comboListName, If(OrigListName.Length > 0, OrigListName, "<none>"), NotFoundFlag, 4)
            ' The buffer is emptied first, so the lines ProcessAllLines cannot dance end up alone
            ' in it.
            rtfEditBuffer.Text = String.Empty
            ProcessAllLines(OrigText)
            ' Snapshot of all lines, danced and left over, that TextUnchanged compares against;
            ' because of it, a restore counts as no change even when some lines could not be
            ' danced.
            RestoredText = TextLines(rtfEditBuffer.Text)
            ListPanelPopulate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Dances TextStr line by line from the squared-up set. Lines from the first one the engine
    ''' cannot dance on are put into the edit buffer to be mended.
    ''' </summary>
    Private Sub ProcessAllLines(ByVal TextStr As String)
        ' Lines are used from index 1 up to the upper bound, and index 0 is skipped.
        Dim Lines() As String = SeqRout2X.ExtractTextLines(If(TextStr, ""), 1)
        Dim NLines As Integer = UBound(Lines)
        ' Trailing empty lines are dropped so they are not kept as processed lines, while an empty
        ' line in the middle is still kept.
        Do While NLines > 0 AndAlso Lines(NLines).Trim.Length = 0
            NLines -= 1
        Loop
        PrNText = 0
        ' Element 0 holds the squared-up start, which UndoAllLines returns to and the home check
        ' compares against.
        PrSaveStateData(0) = StateDataRoutinesX.StateDataSquareUpFromSeqFirstRecord(SeqFirstRec)
        PrCurStateData = DatabaseCsdsX.CopyOfStateDataRecord(PrSaveStateData(0))
        ' While this flag is set, ExecuteLine skips its per-line display update; one
        ' UpdateProcessed call at the end shows the result.
        SkipAuxUpdateFlag = True
        Dim Rest As New System.Text.StringBuilder
        For I As Integer = 1 To NLines
            If Rest.Length = 0 Then
                Dim Line As String = Lines(I)
                ' The failing line goes to the buffer as read, not as ExecuteLine may have
                ' reformatted it.
                If Not ExecuteLine(Line, False) Then Rest.Append(Lines(I))
            Else
                Rest.Append(vbLf & Lines(I))
            End If
        Next I
        SkipAuxUpdateFlag = False
        ' The undanced lines go in front of any existing buffer text, joined to it with a line
        ' feed.
        If Rest.Length > 0 Then rtfEditBuffer.Text = Rest.ToString & If(rtfEditBuffer.TextLength > 0, vbLf & rtfEditBuffer.Text, "")
        UpdateProcessed()
    End Sub

    ''' <summary>
    ''' Adds one line to the processed sequence. A blank line, a comment in parentheses, a
    ''' formation marker or an SD formation line is kept without dancing; any other line is parsed
    ''' and danced from the current formation. Returns False (and, with PromptFlag, says why) when
    ''' the line is not a call or the engine cannot dance it.
    ''' </summary>
    Private Function ExecuteLine(ByRef Line As String, ByVal PromptFlag As Boolean) As Boolean
        Try
            ' PrText and PrSaveStateData are indexed by PrNText, so no line is added past
            ' PR_MAX_N_LINE.
            If PrNText >= PR_MAX_N_LINE Then
                If PromptFlag Then MyMsgBox2X.MyMsgBoxExclamation("A sequence holds at most " & CStr(PR_MAX_N_LINE) & " lines.")
                Return False
            End If
            ' For a line that is not danced, this unchanged copy is stored as the formation after
            ' it.
            Dim NewState As DatabaseCsdsX.StateDataRecord = DatabaseCsdsX.CopyOfStateDataRecord(PrCurStateData)
            ' Parentheses, formatting and a trailing comma are stripped from Work only to decide
            ' whether anything callable is left; Line itself is not changed here.
            Dim Work As String = RemoveParenX.RemoveParentheses(Line, RemoveParenX.ParenType.NORMAL)
            SEQLINE1X.SeqLineRemoveFormatting(Work)
            Work = Work.Trim
            If Work.EndsWith(",") Then Work = Work.Substring(0, Work.Length - 1).Trim
            ' A line is danced only when text remains after stripping, it is neither a formation
            ' marker nor an SD formation line, CallNameToPerm returns -1 for it, and the sequence
            ' is not in SD format; a line holding only a parenthesised comment strips to nothing
            ' and is kept undanced.
            Dim CallFlag As Boolean = Work.Length > 0 AndAlso Not Line.Contains("(#formation#)") AndAlso Not SeqRout2X.SdFormationText(Line) _
                AndAlso ProofSequencesX.CallNameToPerm(Work) = -1 AndAlso Not SdFormatFlag
            If CallFlag Then
                ' CapFormatLine rewrites Line itself, so the stored line is the formatted one; the
                ' call text is then derived again from that line, with the star marking undone.
                Csds2X.AbbreviationDatabase.CapFormatLine(Line, PrMaxLevelIndex, 3)
                Work = RemoveParenX.RemoveParentheses(Line, RemoveParenX.ParenType.NORMAL)
                SEQLINE1X.SeqLineRemoveFormatting(Work)
                MAKESTARX.UndoStar(Work)
                Work = Work.Trim
                If Work.EndsWith(",") Then Work = Work.Substring(0, Work.Length - 1).Trim
                ' ParseCallName fills this handle array together with NHandl, and ExecuteCall
                ' receives the two together.
                Dim Handl(50) As Short
                Dim NHandl, LevelIndex As Integer
                Dim OkFlag, BracketFlag As Boolean
                Dim ErrorStr As String = String.Empty
                PARSCNAMX.ParseCallName(Work, NHandl, Handl, LevelIndex, OkFlag, ErrorStr, BracketFlag, 9)
                ' A parse failure returns False with PrNText and the formation untouched; the
                ' message shows only when prompting.
                If Not OkFlag Then
                    If PromptFlag Then MyMsgBox2X.MyMsgBox2OwnerNoReturn(Me, "Call not recognized" & vbCrLf & vbCrLf & Line & If(ErrorStr.Length > 0, vbCrLf & vbCrLf & ErrorStr, ""), _
                        MsgBoxStyle.Exclamation, "Call Not Recognized", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    Return False
                End If
                ' A parsed line with no handles is stored like a comment, with the formation
                ' unchanged.
                If NHandl > 0 Then
                    ' A new execution record is made for each line so that it picks up the current
                    ' debug and No* switches.
                    ECR = ExecuteCall1X.ExecuteCallInit("frmSeqEditGraphics.ExecuteLine")
                    ECR.DebugFlag = DebugFlag
                    ECR.NoExpandFlag = NoExpandFlag
                    ECR.NoExtrapolateFlag = NoExtrapolateFlag
                    ECR.NoSplitFlag = NoSplitFlag
                    ECR.NoFuzzyFlag = NoFuzzyFlag
                    ' Interactive use (PromptFlag True) starts from the CLEAR mask and replay
                    ' starts from DANCE; each No* switch then adds its own bit.
                    Dim XeqMask As ExecuteCall1X.XEQ = ExecuteCall1X.XEQ.CLEAR
                    If Not PromptFlag Then XeqMask = ExecuteCall1X.XEQ.DANCE
                    If NoExpandFlag Then XeqMask = XeqMask Or ExecuteCall1X.XEQ.NO_EXPAND
                    If NoExtrapolateFlag Then XeqMask = XeqMask Or ExecuteCall1X.XEQ.NO_EXTRAPOLATE
                    If NoSplitFlag Then XeqMask = XeqMask Or ExecuteCall1X.XEQ.NO_SPLITUP
                    If NoFuzzyFlag Then XeqMask = XeqMask Or ExecuteCall1X.XEQ.NO_FUZZY_MATCH
                    Dim FoundInfo As New ExecuteCall1X.FoundInfoRecord
                    ' The engine works on a copy with every dancer marked active, whatever Active
                    ' flags the previous line left, so PrCurStateData stays intact if the call is
                    ' not found.
                    Dim StartState As DatabaseCsdsX.StateDataRecord = DatabaseCsdsX.CopyOfStateDataRecord(PrCurStateData)
                    For I As Integer = 1 To StartState.NDancer
                        StartState.Active(I) = True
                    Next I
                    ExecuteCall1X.ExecuteCall(ECR, StartState, NewState, Handl, NHandl, FoundInfo, XeqMask)
                    If Not FoundInfo.FoundFlag Then
                        If PromptFlag Then MyMsgBox2X.MyMsgBox2OwnerNoReturn(Me, "Unable to execute call" & vbCrLf & vbCrLf & Line, MsgBoxStyle.Exclamation, _
                            "Call Not Found", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                        Return False
                    End If
                    ' Only a positive snapshot index replaces the remembered one.
                    If FoundInfo.FoundSnapshotRecIndex > 0 Then LastSnapshotRecIndex = FoundInfo.FoundSnapshotRecIndex
                End If
                ConsistentLineX.ConsistentLine(Line)
            End If
            ' Appending keeps the invariant that PrText(k) is line k and PrSaveStateData(k) is the
            ' formation after it, with PrCurStateData held as a separate copy of the last one.
            PrNText += 1
            PrText(PrNText) = Line
            PrSaveStateData(PrNText) = NewState
            PrCurStateData = DatabaseCsdsX.CopyOfStateDataRecord(NewState)
            ' During ProcessAllLines the display update is deferred, while interactive lines
            ' refresh it at once.
            If Not SkipAuxUpdateFlag Then UpdateProcessed()
            Return True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Reached only after an exception, which counts as a line that was not danced.
        Return False
    End Function

    ''' <summary>
    ''' Dances the first line of the edit buffer. On success it leaves the buffer; otherwise it stays
    ''' there to be mended.
    ''' </summary>
    Private Sub ForwardOneLine()
        ' A second call made while one is still running returns at once without touching the
        ' buffer.
        Static BusyFlag As Boolean = False
        If BusyFlag Then Exit Sub
        BusyFlag = True
        Try
            ' Carriage returns are removed, and line feeds and spaces are trimmed at both ends:
            ' "\r\n  a\r\nb\r\n" becomes "a\nb", whose first line is "a".
            Dim Str As String = rtfEditBuffer.Text.Replace(vbCr, "").Trim(CChar(vbLf), " "c)
            ' A buffer holding only spaces and line breaks is cleared.
            If Str.Length = 0 Then
                rtfEditBuffer.Text = String.Empty
            Else
                Dim Pos As Integer = Str.IndexOf(vbLf)
                Dim Line As String = If(Pos < 0, Str, Str.Substring(0, Pos)).Trim
                Dim Rest As String = If(Pos < 0, String.Empty, Str.Substring(Pos + 1))
                ' On success the remaining text replaces the buffer; on failure the buffer is
                ' rewritten in trimmed form with the failing line still first.
                If ExecuteLine(Line, True) Then
                    rtfEditBuffer.Text = Rest
                    ' "Show getouts after N lines": the getouts of the formation come up once the
                    ' sequence is that long.
                    If GetoutDisplayCount > 0 AndAlso PrNText >= GetoutDisplayCount AndAlso Rest.Trim.Length = 0 Then MeFindGetout()
                Else
                    rtfEditBuffer.Text = Str
                End If
            End If
            UpdateDep()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' The flag is cleared after the Try block, so an exception cannot leave it set and block
        ' later lines.
        BusyFlag = False
        Misc.SetFocusTo(rtfEditBuffer)
    End Sub

    ''' <summary>
    ''' Moves the last processed line back to the front of the edit buffer.
    ''' </summary>
    Private Sub UndoOneLine()
        ' The state restored is the one saved after the new last line: with five lines, undoing
        ' gives PrNText 4 and PrSaveStateData(4), and with one line it gives the squared set in
        ' element 0.
        If PrNText <= 0 Then Exit Sub
        Dim Line As String = PrText(PrNText)
        PrNText -= 1
        PrCurStateData = DatabaseCsdsX.CopyOfStateDataRecord(PrSaveStateData(PrNText))
        ' The line goes to the front of the buffer, so the next Enter dances it first.
        rtfEditBuffer.Text = Line & If(rtfEditBuffer.TextLength > 0, vbLf & rtfEditBuffer.Text, "")
        UpdateProcessed()
        UpdateDep()
        Misc.SetFocusTo(rtfEditBuffer)
    End Sub

    ''' <summary>
    ''' Moves every processed line back in front of the edit buffer, leaving the squared-up set.
    ''' </summary>
    Private Sub UndoAllLines()
        If PrNText <= 0 Then Exit Sub
        Dim Sb As New System.Text.StringBuilder
        ' The processed lines in order, followed by any buffer text, become the new buffer, so
        ' pressing Enter replays them from the squared set.
        For I As Integer = 1 To PrNText
            If I > 1 Then Sb.Append(vbLf)
            Sb.Append(PrText(I))
        Next I
        If rtfEditBuffer.TextLength > 0 Then Sb.Append(vbLf & rtfEditBuffer.Text)
        PrNText = 0
        PrCurStateData = DatabaseCsdsX.CopyOfStateDataRecord(PrSaveStateData(0))
        rtfEditBuffer.Text = Sb.ToString
        UpdateProcessed()
        UpdateDep()
    End Sub

    ''' <summary>
    ''' Undo all changes: the stored sequence is shown again as it was when last saved.
    ''' </summary>
    Private Sub MeUndoAll()
        ' There is nothing to undo when the processed text equals the stored text and the buffer
        ' is empty.
        If CurrentText() = OrigText AndAlso rtfEditBuffer.TextLength = 0 Then Exit Sub
        Dim Msg As String = "Undo all changes to sequence " & PrSeqDbName & "-" & CStr(PrSeqIndex4) & "?"
        ' DefaultButton2 makes Cancel the default answer.
        If MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Undo All", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
        ' TextRestore reads nothing from disk; it replays OrigText and the attributes held in
        ' OrigSeqRec.
        TextRestore()
        UpdateDep()
    End Sub

    Private Function CurrentText() As String
        If PrNText <= 0 Then Return String.Empty
        Dim Lines(PrNText) As String
        For I As Integer = 1 To PrNText
            Lines(I) = PrText(I)
        Next I
        Return SeqRout2X.SequenceTextFromArray(PrNText, Lines, 0)
    End Function

    ''' <summary>
    ''' The text as opened or saved: the stored text, or the lines danced and the edit buffer as TextRestore or a save left them.
    ''' </summary>
    Private Function TextUnchanged() As Boolean
        ' The text counts as unchanged when either the danced lines alone equal the stored text,
        ' or all lines, danced and in the buffer, equal RestoredText; the second case covers a
        ' sequence whose later lines could not be danced, so moving a line between the two boxes
        ' still counts as no change.
        Return CurrentText() = OrigText OrElse TextLines(rtfEditBuffer.Text) = RestoredText
    End Function

    ''' <summary>
    ''' The lines danced and the lines of BufferText, in order, wherever the line between them stands.
    ''' </summary>
    Private Function TextLines(ByVal BufferText As String) As String
        ' Splitting on both CR and LF with empty entries removed drops empty lines and makes the
        ' split point irrelevant, so processed lines a and b with buffer c give the same result as
        ' processed a with buffer b, an empty line, then c.
        Return String.Join(vbLf, (CurrentText() & vbLf & BufferText).Split(New Char() {ChrW(13), ChrW(10)}, StringSplitOptions.RemoveEmptyEntries))
    End Function

    Private Function AttributesChanged() As Boolean
        ' Compares star, difficulty, rating and list on the form with OrigSeqRec and OrigListName;
        ' a save resets the comparison by reloading both.
        If CheckBoxIsChecked(chkStar) <> ((OrigSeqRec.FlagMask And SEQ_STAR_BIT) <> 0) Then Return True
        If ComboBoxRoutX.ComboBoxGetSelectedItemId(comboDifficulty) <> OrigSeqRec.Difficulty Then Return True
        If ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRating) <> OrigSeqRec.Rating Then Return True
        Return ListNameFromCombo() <> OrigListName
    End Function

    Private Function ListNameFromCombo() As String
        Dim S As String = comboListName.Text
        Return If(S = "<none>", "", S)
    End Function

    ''' <summary>
    ''' Writes the processed lines and the attributes into the sequence record, parses it and stamps
    ''' the date. Lines still in the edit buffer are not part of the sequence.
    ''' </summary>
    Private Sub SaveThisSequence(ByRef SuccessFlag As Boolean)
        ' Stays False unless the whole save runs through, and EditTerm treats False as staying on
        ' this sequence.
        SuccessFlag = False
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Dim NewText As String = CurrentText()
            Dim NewListName As String = ListNameFromCombo()
            ' The first record is read again instead of reusing SeqFirstRec, and a failed read
            ' ends the save with nothing written.
            SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(PrSeqDbName, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            ' The list name is database-wide, so a changed name is written to the first record as
            ' well as to this sequence's record.
            If NewListName <> OrigListName Then
                SeqFirstRec.ListName = NewListName
                SeqIoRoutX.SeqDbFirstRecPut(PrSeqDbName, SeqFirstRec)
            End If
            ' Built from a fresh read of the stored record, not from OrigSeqRec, so the other
            ' stored fields carry over.
            Dim Rec As DatabaseCsdsX.SeqRecord = StoredSeqRec()
            Rec.ListName = NewListName
            Rec.FlagMask = If(CheckBoxIsChecked(chkStar), Rec.FlagMask Or SEQ_STAR_BIT, Rec.FlagMask And &HFFFDS)
            Rec.Difficulty = CByte(ComboBoxRoutX.ComboBoxGetSelectedItemId(comboDifficulty))
            Rec.Rating = CByte(ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRating))
            ' Changed text clears the stored pictures and home distance before the new text goes
            ' in, while unchanged text with changed attributes needs only the single write further
            ' down.
            If Not TextUnchanged() Then
                Rec.NPicture = 0
                Rec.PictIndexArray = ""
                Rec.PromHomeDistance = 0
                SeqRecordRoutX.SeqRecordInsertText(Rec, NewText)
                SeqIoRoutX.SeqDbDataRecPut(PrSeqDbName, PrSeqIndex4, Rec)
                ' A sequence saved empty is written, and then SeqDbRemoveEmptySeqsAtEnd runs for
                ' its index, as when EditTerm declines to save a sequence that had no text.
                If Rec.LenText <= 0 Then
                    SeqIoRoutX.SeqDbRemoveEmptySeqsAtEnd(PrSeqDbName, PrSeqIndex4)
                Else
                    Dim NeedToEdit As SEQEDITX.EnumNeedToEdit
                    ' ProcSeq gets Rec after the first write, and the record is then written a
                    ' second time with its result and, unless the proofread bit is set, today's
                    ' date.
                    PROCSEQXX.ProcSeq(PrSeqDbName, PrSeqIndex4, Rec, True, NeedToEdit, 16)
                    If (Rec.FlagMask And SEQ_PROOFREAD_BIT) = 0 Then
                        Rec.LastModifiedDay = Today.Day
                        Rec.LastModifiedMonth = Today.Month
                        Rec.LastModifiedYear = Today.Year
                    End If
                    SeqIoRoutX.SeqDbDataRecPut(PrSeqDbName, PrSeqIndex4, Rec)
                End If
            ElseIf AttributesChanged() Then
                SeqIoRoutX.SeqDbDataRecPut(PrSeqDbName, PrSeqIndex4, Rec)
            End If
            ' Reloading the first record and the original makes the saved state the new baseline;
            ' RestoredText becomes the processed lines alone because buffer lines are not saved.
            SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(PrSeqDbName, Ier)
            GetOrig()
            RestoredText = TextLines("")
            ' The print-list check box is applied as part of every successful save.
            UpdatePrintStatus()
            SuccessFlag = True
            UpdateDep()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Offers to save changes before leaving the sequence. ErrorFlag True means stay (cancelled or
    ''' the save failed).
    ''' </summary>
    Private Sub EditTerm(ByRef ErrorFlag As Boolean)
        ErrorFlag = False
        Try
            ' Set when the form closes because the database could not be read, in which case
            ' nothing is asked or saved.
            If CloseWithoutUpdateFlag Then Exit Sub
            ' With nothing changed, only the print-list choice is applied.
            If TextUnchanged() AndAlso Not AttributesChanged() Then UpdatePrintStatus() : Exit Sub
            Dim Msg As String = "Sequence " & PrSeqDbName & "-" & CStr(PrSeqIndex4) & " modified." & vbCrLf & vbCrLf & "Do you want to save the changes?"
            If rtfEditBuffer.Text.Trim.Length > 0 Then Msg = Msg & vbCrLf & vbCrLf & "(The lines left in the Edit Buffer are not saved.)"
            Select Case MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Edit Sequence", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                Case MsgBoxResult.Yes
                    Dim Success As Boolean
                    SaveThisSequence(Success)
                    If Not Success Then ErrorFlag = True
                Case MsgBoxResult.No
                    ' For a sequence that had no stored text, declining removes the empty record
                    ' at the end again.
                    If OrigSeqRec.LenText <= 0 Then SeqIoRoutX.SeqDbRemoveEmptySeqsAtEnd(PrSeqDbName, PrSeqIndex4)
                    UpdatePrintStatus()
                Case Else
                    ' Cancel, or closing the box, keeps the user on this sequence.
                    ErrorFlag = True
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdatePrintStatus()
        Dim NewFlag As Boolean = CheckBoxIsChecked(chkPrintList)
        If NewFlag = InPrintListFlag Then Exit Sub
        SeqRout2X.SeqsInPrintListUpdate(PrSeqDbName, PrSeqIndex4, NewFlag)
        InPrintListFlag = NewFlag
    End Sub

    Private Sub MeSaveFirst(ByRef CancelFlag As Boolean)
        EditTerm(CancelFlag)
    End Sub

    Private Sub MeChangeCurrentSeqDbAndIndex(ByVal NewSeqDbName As String, ByVal NewSeqIndex4 As Integer)
        Dim CancelFlag As Boolean
        ' The current sequence is closed first, and the new one opens only when that was not
        ' cancelled and any save succeeded.
        EditTerm(CancelFlag)
        If CancelFlag Then Exit Sub
        PrSeqDbName = NewSeqDbName
        PrSeqIndex4 = NewSeqIndex4
        EditStart()
    End Sub

#End Region

#Region "Display"

    ''' <summary>
    ''' Shows the processed lines (numbered), the line count, and the formations before and after
    ''' the last line.
    ''' </summary>
    Private Sub UpdateProcessed()
        Try
            Dim Sb As New System.Text.StringBuilder
            For I As Integer = 1 To PrNText
                If I > 1 Then Sb.Append(vbLf)
                Sb.Append(CStr(I).PadLeft(3) & "  " & PrText(I))
            Next I
            rtfProcessed.Text = Sb.ToString
            ' The caret moves to the end and the box scrolls so the newest line is visible.
            rtfProcessed.SelectionStart = rtfProcessed.TextLength
            rtfProcessed.ScrollToCaret()
            lblNLines.Text = PluralX.Plural(PrNText, "line", 0)
            lblEditBuffer.Text = "Edit Buffer" & If(PrNText > 0, "   (after line " & CStr(PrNText) & ")", "")
            lblEditBuffer.Width = lblEditBuffer.PreferredWidth
            ' Pictures and edit help are refreshed after each change to the processed lines.
            UpdatePictures()
            UpdateEditHelp()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdatePictures()
        Try
            ' The before picture appears only when it is turned on and the layout is not 0, the
            ' after-only view.
            Dim BeforeFlag As Boolean = DisplayBeforePictureFlag AndAlso PictureLayout <> 0
            PictureBefore.Visible = BeforeFlag
            lblBefore.Visible = BeforeFlag
            MeLayoutPictures()
            DrawState(PictureAfter, PrCurStateData)
            lblAfter.Text = If(PrNText > 0, "After " & PrText(PrNText), "Squared set")
            If BeforeFlag Then
                DrawState(PictureBefore, PrSaveStateData(Math.Max(PrNText - 1, 0)))
                lblBefore.Text = If(PrNText > 1, "Before " & PrText(PrNText), "Squared set")
            End If
            Dim Perm As Integer = -1
            ' A permutation number is looked up only for eight dancers, and only a positive result
            ' is shown as text.
            If PrCurStateData.NDancer = 8 Then Perm = SQDBROUTX.StateDataToPermNumberWithError(PrCurStateData, 1)
            lblFasr.Text = If(Perm > 0, DAVISX.PermNumberToFasrStr(Perm), "")
            If PrResolveToHomeFlag Then
                ' Home means the current formation matches the squared-up start in element 0.
                Dim HomeFlag As Boolean = StateDataRoutinesX.StateDataTwoRecordsMatch(PrCurStateData, PrSaveStateData(0))
                lblFasr.Text = lblFasr.Text & If(HomeFlag, "  (home)", "  (not home)")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Draws a formation into Pict; with the grid on, lines are drawn one dancer apart through the
    ''' centre of the set.
    ''' </summary>
    Private Sub DrawState(ByVal Pict As PictureBox, ByRef State As DatabaseCsdsX.StateDataRecord)
        ' A collapsed picture box is skipped, so nothing is drawn into a box of one pixel or less.
        If Pict.Width <= 1 OrElse Pict.Height <= 1 Then Exit Sub
        PrinterDrawIconX.PictureDrawFormation(Pict, State, DancerSize, 0.0F, PrinterDrawIconX.DP_DRAW_CENTERS_BITS)
        If Not DisplayGridFlag OrElse Pict.Image Is Nothing Then Exit Sub
        Using G As Graphics = Graphics.FromImage(Pict.Image), P As New Pen(Color.LightGray)
            Dim Cx As Integer = Pict.Image.Width \ 2, Cy As Integer = Pict.Image.Height \ 2
            ' Starting at the centre modulo DancerSize makes one line run through the centre:
            ' width 200 and size 32 give Cx 100 and lines at 4, 36, 68, 100, 132, 164 and 196.
            For X As Integer = Cx Mod DancerSize To Pict.Image.Width Step DancerSize
                G.DrawLine(P, X, 0, X, Pict.Image.Height)
            Next X
            For Y As Integer = Cy Mod DancerSize To Pict.Image.Height Step DancerSize
                G.DrawLine(P, 0, Y, Pict.Image.Width, Y)
            Next Y
        End Using
        ' The grid is drawn onto the image, so the box is invalidated to repaint it.
        Pict.Invalidate()
    End Sub

    ''' <summary>
    ''' Places the pictures in PanelMain: the after picture alone (join), or before and after side by
    ''' side or one above the other.
    ''' </summary>
    Private Sub MeLayoutPictures()
        Try
            ' The pictures start below the join button, with room for a label above them.
            Dim Top As Integer = cmdJoin.Top + cmdJoin.Height + lblAfter.Height + 12
            Dim W As Integer = PanelMain.ClientSize.Width - 16
            Dim H As Integer = PanelMain.ClientSize.Height - Top - lblFasr.Height - 16
            ' A panel that is too small leaves the pictures where they are.
            If W < 20 OrElse H < 20 Then Exit Sub
            If PictureLayout = 0 OrElse Not DisplayBeforePictureFlag Then
                PictureAfter.SetBounds(8, Top, W, H)
            ElseIf PictureLayout = 1 Then
                PictureBefore.SetBounds(8, Top, W \ 2 - 4, H)
                PictureAfter.SetBounds(8 + W \ 2 + 4, Top, W \ 2 - 4, H)
            Else
                PictureBefore.SetBounds(8, Top, W, H \ 2 - lblAfter.Height - 4)
                PictureAfter.SetBounds(8, Top + H \ 2 + 4, W, H \ 2 - 4)
            End If
            ' Labels are placed above their pictures even when the before ones are hidden.
            lblBefore.SetBounds(PictureBefore.Left, PictureBefore.Top - lblBefore.Height - 2, PictureBefore.Width, lblBefore.Height)
            lblAfter.SetBounds(PictureAfter.Left, PictureAfter.Top - lblAfter.Height - 2, PictureAfter.Width, lblAfter.Height)
            lblFasr.Top = PictureAfter.Top + PictureAfter.Height + 4
            lblFasr.Left = PictureAfter.Left
            cmdHelpFasr.Top = lblFasr.Top
            cmdHelpFasr.Left = lblFasr.Left + lblFasr.Width + 4
            cmdHexAdjust.Top = lblFasr.Top
            cmdHexAdjust.Left = cmdHelpFasr.Left + cmdHelpFasr.Width + 8
            cmdResolveToHome.Top = lblFasr.Top
            ' The resolve-to-home button moves into the hex button's place when that button is
            ' hidden.
            cmdResolveToHome.Left = cmdHexAdjust.Left + If(cmdHexAdjust.Visible, cmdHexAdjust.Width + 8, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeResize()
        Try
            ' Does nothing until Me_Load has finished setting up the controls.
            If Not FormLoadedFlag Then Exit Sub
            Dim FormWidth, FormHeight As Integer
            Misc.GetScaleWidthHeight(Me, FormWidth, 200, FormHeight, 200)
            Dim TheTop As Integer = MainMenu1.Top + MainMenu1.Height
            Toolbar1.Location = New Point(8, TheTop)
            panelTop.SetBounds(0, Toolbar1.Top + Toolbar1.Height + 2, FormWidth, panelTop.Height)
            TheTop = panelTop.Top + panelTop.Height + 2
            ' The split container keeps at least 100 pixels of height, however small the form is.
            SplitContainer1.SetBounds(0, TheTop, FormWidth, Math.Max(FormHeight - TheTop, 100))
            PanelLeft.SetBounds(0, 0, SplitContainer1.Panel1.ClientSize.Width, SplitContainer1.Panel1.ClientSize.Height)
            Dim W As Integer = PanelLeft.ClientSize.Width
            ' The left side is split evenly between the processed lines and the edit buffer.
            Dim HalfH As Integer = PanelLeft.ClientSize.Height \ 2
            panelUpperLeft.SetBounds(0, 0, W, HalfH)
            panelEditBuffer.SetBounds(0, HalfH, W, PanelLeft.ClientSize.Height - HalfH)
            lblSeqType.Left = lblSeqId.Left + lblSeqId.PreferredWidth + 8
            lblSeqType.Width = lblSeqType.PreferredWidth
            lblNLines.Left = Math.Max(lblSeqType.Right + 8, W - lblNLines.Width)
            rtfProcessed.SetBounds(0, lblSeqId.Top + lblSeqId.Height + 4, W, Math.Max(panelUpperLeft.ClientSize.Height - lblSeqId.Top - lblSeqId.Height - 4, 20))
            ToolbarEditTop.Visible = ToolbarEditTop.Items.Count > 0
            Dim EditTop As Integer = ToolbarEditBottom.Top + ToolbarEditBottom.Height + 4
            ' The help panel takes a third of the buffer area, at most 111 pixels, and only while
            ' it is shown.
            Dim HelpHeight As Integer = If(panelEditHelp.Visible, Math.Min(111, panelEditBuffer.ClientSize.Height \ 3), 0)
            rtfEditBuffer.SetBounds(0, EditTop, W, Math.Max(panelEditBuffer.ClientSize.Height - EditTop - HelpHeight, 20))
            If panelEditHelp.Visible Then
                panelEditHelp.SetBounds(0, rtfEditBuffer.Top + rtfEditBuffer.Height, W, HelpHeight)
                lblCurrentItem.SetBounds(4, 3, Math.Max(W - 8, 20), Math.Max(HelpHeight - 6, 10))
            End If
            SplitContainer2.SetBounds(0, 0, SplitContainer1.Panel2.ClientSize.Width, SplitContainer1.Panel2.ClientSize.Height)
            ' The list pane collapses when the list panel is switched off.
            SplitContainer2.Panel2Collapsed = Not ListPanelSetVisibleFlag
            PanelMain.SetBounds(0, 0, SplitContainer2.Panel1.ClientSize.Width, SplitContainer2.Panel1.ClientSize.Height)
            If ListPanelSetVisibleFlag Then
                panelList.SetBounds(0, 0, SplitContainer2.Panel2.ClientSize.Width, SplitContainer2.Panel2.ClientSize.Height)
                Dim GridTop As Integer = panelList2.Top + panelList2.Height + LIST_PANEL_PAD
                GridControl1.SetBounds(LIST_PANEL_PAD, GridTop, Math.Max(panelList.ClientSize.Width - 2 * LIST_PANEL_PAD, 20), Math.Max(panelList.ClientSize.Height - GridTop - LIST_PANEL_PAD, 20))
            End If
            ' Picture layout and drawing are redone for the new sizes.
            MeLayoutPictures()
            UpdatePictures()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

#End Region

#Region "Menus, toolbars and dependents"

    Private Sub ToolbarInitialize()
        Try
            Dim IL As ImageList = MainX.MasterImageList
            ' Each toolbar gets its own slot array (TB, TBB or TS) through TbInit; the ItemClicked
            ' handlers compare Val of the clicked item's Tag with those entries, so a slot
            ' constant must name the same button here and in its handler.
            ToolbarRoutX.TbInit(Toolbar1, IL, TB)
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_SAVE), 18, "Save changes")
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_UNDO_ALL), 34, "Undo all changes to sequence", mnuUndoAll)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PRINT), 20, "Print...", mnuFilePrint)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PROPERTIES), 46, "Properties", mnuProperties)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_NEW_SEQ), 70, "New sequence  [Graphics]", mnuChangeSeqNew)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_EDIT_SEQ), MainX.MIL.EDIT, "Edit sequence  [Graphics]", mnuChangeSeqEdit)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_HISTORY), 44, "Recent sequence  (Ctrl+P)", mnuSeqHistoryList)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_SAME_DB_NEW), 70, "New sequence - same database  (Ctrl+N)", mnuSameDbNew)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PREVIOUS), 26, "Previous sequence - same database", mnuSameDbPrevious)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_NEXT), 27, "Next sequence - same database", mnuSameDbNext)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_EDIT_TEXT), MainX.MIL.EDIT, "Edit as text  (Ctrl+E)", mnuEditText)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_FIND_CALL), 237, "Find call via prefix and call  (Ctrl+F)", mnuShowMeViaPrefixAndCall)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_FIND_GETOUT), 125, "Find getout  (Ctrl+G)", mnuFindGetout)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PROGRESSION), 205, "Show progression", mnuShowProgression)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_ADD_TO_DANCE), 1, "Add sequence to a dance", mnuAddToDance)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_FONT), 33, "Font...", mnuChangeFont)
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_HELP), 232, "Help")
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)

            ToolbarRoutX.TbInit(ToolbarEditBottom, IL, TBB)
            ToolbarRoutX.TbAdd(ToolbarEditBottom, TBB(TBB_EXECUTE), 27, "Execute the first line  (Enter)")
            ToolbarRoutX.TbAdd(ToolbarEditBottom, TBB(TBB_UNDO_LINE), 26, "Undo the last line  (Backspace in an empty buffer)")
            ToolbarRoutX.TbAdd(ToolbarEditBottom, TBB(TBB_UNDO_ALL), 34, "Undo all lines")
            ToolbarRoutX.TbAdd(ToolbarEditBottom, TBB(TBB_CLEAR), 35, "Clear the Edit Buffer")
            ToolbarRoutX.TbAddWithMenu(ToolbarEditBottom, TBB(TBB_NEW_LINE), 70, "Insert new line  (Ctrl+W)", mnuEditInsertNewLine)
            ToolbarRoutX.TbMinimizeWidth(ToolbarEditBottom, False)

            ToolbarRoutX.TbInit(ToolbarListXX, IL, TS)
            ToolbarRoutX.TbAddWithMenu(ToolbarListXX, TS(TS_VIEW_LIST), 124, "View list  (Ctrl+L)", mnuViewList)
            ToolbarRoutX.TbAdd(ToolbarListXX, TS(TS_INSERT), 27, "Put the selected call into the Edit Buffer")
            ToolbarRoutX.TbAddWithMenu(ToolbarListXX, TS(TS_EDIT_USE), 46, "Edit use count", mnuListEditUseCount)
            ToolbarRoutX.TbAddWithMenu(ToolbarListXX, TS(TS_REMOVE), 35, "Remove item from list", mnuListRemoveFromList)
            ToolbarRoutX.TbMinimizeWidth(ToolbarListXX, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateDep()
        Try
            ' Save is enabled when the text or any attribute differs from the saved state, and
            ' Undo All is also enabled when only the buffer holds text.
            Dim Modified As Boolean = Not TextUnchanged() OrElse AttributesChanged()
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_SAVE), Modified)
            mnuUndoAll.Enabled = Modified OrElse rtfEditBuffer.TextLength > 0
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_UNDO_ALL), mnuUndoAll.Enabled)
            ' Previous and Next stay within the database's start and end indexes.
            Dim PrevFlag As Boolean = PrSeqIndex4 > SeqFirstRec.StartSeqIndex
            Dim NextFlag As Boolean = PrSeqIndex4 < SeqFirstRec.EndSeqIndex
            mnuSameDbPrevious.Enabled = PrevFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_PREVIOUS), PrevFlag)
            mnuSameDbNext.Enabled = NextFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_NEXT), NextFlag)
            ' The open sequence is itself in the history, so the list is offered only when there
            ' is more than one entry.
            mnuSeqHistoryList.Enabled = Csds2X.SeqHistory.NHistory > 1
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_HISTORY), mnuSeqHistoryList.Enabled)
            ToolbarRoutX.TbButtonEnable(ToolbarEditBottom, TBB(TBB_EXECUTE), rtfEditBuffer.Text.Trim.Length > 0)
            ToolbarRoutX.TbButtonEnable(ToolbarEditBottom, TBB(TBB_UNDO_LINE), PrNText > 0)
            ToolbarRoutX.TbButtonEnable(ToolbarEditBottom, TBB(TBB_UNDO_ALL), PrNText > 0)
            ToolbarRoutX.TbButtonEnable(ToolbarEditBottom, TBB(TBB_CLEAR), rtfEditBuffer.TextLength > 0)
            Dim HasList As Boolean = ListNameFromCombo().Length > 0
            mnuViewList.Enabled = HasList
            ToolbarRoutX.TbButtonEnable(ToolbarListXX, TS(TS_VIEW_LIST), HasList)
            mnuNoExpand.Checked = NoExpandFlag
            mnuNoExtrapolate.Checked = NoExtrapolateFlag
            mnuNoSplit.Checked = NoSplitFlag
            mnuNoFuzzy.Checked = NoFuzzyFlag
            mnuDebug.Checked = DebugFlag
            mnuDispBeforePicture.Checked = DisplayBeforePictureFlag
            mnuDrawGrid.Checked = DisplayGridFlag
            mnuDisplayShowListPanel.Checked = ListPanelSetVisibleFlag
            mnuGetoutLimitOnMaxLevel.Checked = SqdbLimitOnLevelFlag
            mnuViewLastSnapshotUsed.Enabled = LastSnapshotRecIndex > 0
            cmdResolveToHome.FlatStyle = If(PrResolveToHomeFlag, FlatStyle.Flat, FlatStyle.Standard)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' A click that arrives while an earlier action is still running is ignored.
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        Dim ButtonNum As Double = Val(e.ClickedItem.Tag)
        Dim SuccessFlag As Boolean
        Select Case ButtonNum
            Case TB(TB_SAVE) : SaveThisSequence(SuccessFlag)
            Case TB(TB_UNDO_ALL) : MeUndoAll()
            Case TB(TB_PRINT) : MePrint()
            Case TB(TB_PROPERTIES) : MeProperties()
            Case TB(TB_NEW_SEQ) : MeNewSeq()
            Case TB(TB_EDIT_SEQ) : MeEditSeq()
            Case TB(TB_HISTORY) : MeSeqHistoryList()
            Case TB(TB_SAME_DB_NEW) : MeSameDbNew()
            Case TB(TB_PREVIOUS) : MeSameDbPrevious()
            Case TB(TB_NEXT) : MeSameDbNext()
            Case TB(TB_EDIT_TEXT) : MeEditText()
            Case TB(TB_FIND_CALL) : MeFindByConcept()
            Case TB(TB_FIND_GETOUT) : MeFindGetout()
            Case TB(TB_PROGRESSION) : MeProgression()
            Case TB(TB_ADD_TO_DANCE) : MeAddToDance()
            Case TB(TB_FONT) : ChangeFont()
            ' The help menu opens where Toolbar1_MouseClick recorded the click.
            Case TB(TB_HELP) : ContextMenuHelp.Show(Me, PopupLocation)
        End Select
        Busy = False
    End Sub

    Private Sub Toolbar1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Toolbar1.MouseClick
        ' Converts the click point from toolbar to form coordinates for the help popup.
        PopupLocation.X = e.Location.X + Toolbar1.Left
        PopupLocation.Y = e.Location.Y + Toolbar1.Top
    End Sub

    Private Sub ToolbarEditBottom_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarEditBottom.ItemClicked
        Select Case Val(e.ClickedItem.Tag)
            Case TBB(TBB_EXECUTE) : ForwardOneLine()
            Case TBB(TBB_UNDO_LINE) : UndoOneLine()
            Case TBB(TBB_UNDO_ALL) : UndoAllLines()
            Case TBB(TBB_CLEAR) : rtfEditBuffer.Text = String.Empty : Misc.SetFocusTo(rtfEditBuffer)
            Case TBB(TBB_NEW_LINE) : MeInsertNewLine()
        End Select
    End Sub

    Private Sub ToolbarListXX_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarListXX.ItemClicked
        Select Case Val(e.ClickedItem.Tag)
            Case TS(TS_VIEW_LIST) : MeViewList()
            Case TS(TS_INSERT) : ListInsertSelectedCall()
            Case TS(TS_EDIT_USE) : ListEditUseCount()
            Case TS(TS_REMOVE) : ListRemoveFromList()
        End Select
    End Sub

#End Region

#Region "Form events"

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The sequence itself is opened not here but on the first Activated or Shown event.
        ThisFormFtt = True
        Try
            SetPictureRout.FormSetIcon(Me, MainX.MIL.EDIT)
            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboListName)
            ToolbarInitialize()
            DisplayGridFlag = RegistryReadBoolean(REG_DISPLAY_GRID_FLAG, False)
            DisplayBeforePictureFlag = RegistryReadBoolean(REG_DISPLAY_BEFORE_PICTURE_FLAG, True)
            SqdbLimitOnLevelFlag = RegistryReadBoolean(REG_SQDB_LIMIT_ON_LEVEL_FLAG, True)
            ListPanelSetVisibleFlag = RegistryReadBoolean(REG_SHOW_LIST, False)
            GetoutDisplayCount = RegistryReadInt32(REG_GETOUT_DISPLAY_COUNT, 0)
            InsertFormationSize = RegistryReadInt32(REG_INSERT_FORMATION_SIZE, 40)
            ' A stored layout outside 0..2 is forced into that range, and the dancer size is
            ' forced into DANCER_SIZE_MIN..DANCER_SIZE_MAX.
            PictureLayout = Math.Max(0, Math.Min(2, RegistryReadInt32(REG_PICTURE_LAYOUT, 1)))
            DancerSize = Math.Max(DANCER_SIZE_MIN, Math.Min(DANCER_SIZE_MAX, RegistryReadInt32(REG_DANCER_SIZE, 32)))
            Dim Flags As Integer = RegistryReadInt32(REG_DEBUG_FLAGS, 0)
            NoExpandFlag = (Flags And 1) <> 0
            NoExtrapolateFlag = (Flags And 2) <> 0
            NoSplitFlag = (Flags And 4) <> 0
            NoFuzzyFlag = (Flags And 8) <> 0
            MeFontChange()
            mnuHandlesToClipboard.Visible = Csds2X.PrivateMenusVisible
            mnuGenerateMoreGetouts.Visible = Csds2X.PrivateMenusVisible
            mnuDebug.Visible = Csds2X.PrivateMenusVisible
            rtfProcessed.Text = String.Empty
            rtfEditBuffer.Text = String.Empty
            rtfEditBuffer.Multiline = True
            rtfEditBuffer.AcceptsTab = False
            ListPanelInit()
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
            ' Set last, so MeResize does nothing while the controls are still being set up.
            FormLoadedFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Runs once: the first of Activated or Shown clears ThisFormFtt, and later activations
        ' return at once.
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        Try
            ' Adding to a dance is offered only when no dance view or edit form is loaded and at
            ' least one dance exists.
            Dim LocalEnabled As Boolean = Not (Csds2X.DanceViewLoadedFlag Or Csds2X.DanceEditLoadedFlag) And DanceSelectX.DanceAtLeastOneExists(0)
            mnuAddToDance.Enabled = LocalEnabled
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_ADD_TO_DANCE), LocalEnabled)
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(PrSeqDbName, Ier)
            ' Closing with CloseWithoutUpdateFlag set keeps EditTerm from asking about a sequence
            ' that was never opened.
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then CloseWithoutUpdateFlag = True : Me.Close() : Exit Sub
            ' Layout comes first so the pictures have their sizes when EditStart draws into them,
            ' because DrawState skips boxes of one pixel or less.
            MeResize()
            EditStart()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' With no window manager no window is activated; the first activation's work is done here then.
    ''' </summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Me_Activated also handles Shown, and ThisFormFtt makes whichever runs first the only one
        ' to open the sequence.
        If ThisFormFtt Then Me_Activated(Me, EventArgs.Empty)
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Static ClosingBusy As Boolean = False
        ' A close requested while EditTerm is still asking is cancelled instead of nesting.
        If ClosingBusy Then e.Cancel = True : Exit Sub
        ClosingBusy = True
        Dim ErrorFlag As Boolean
        EditTerm(ErrorFlag)
        ' EditTerm sets ErrorFlag on Cancel or a failed save, which keeps the form open.
        If ErrorFlag Then e.Cancel = True
        ClosingBusy = False
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            RegistryWriteBoolean(REG_DISPLAY_GRID_FLAG, DisplayGridFlag)
            RegistryWriteBoolean(REG_DISPLAY_BEFORE_PICTURE_FLAG, DisplayBeforePictureFlag)
            RegistryWriteBoolean(REG_SQDB_LIMIT_ON_LEVEL_FLAG, SqdbLimitOnLevelFlag)
            RegistryWriteBoolean(REG_SHOW_LIST, ListPanelSetVisibleFlag)
            RegistryWriteInt32(REG_PICTURE_LAYOUT, PictureLayout)
            RegistryWriteInt32(REG_DANCER_SIZE, DancerSize)
            ' Packs the four switches into the same bits that Me_Load reads.
            RegistryWriteInt32(REG_DEBUG_FLAGS, If(NoExpandFlag, 1, 0) Or If(NoExtrapolateFlag, 2, 0) Or If(NoSplitFlag, 4, 0) Or If(NoFuzzyFlag, 8, 0))
            ' Grid settings are saved only once the list grid has data.
            If GridDataTable IsNot Nothing Then XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                e.Handled = True
                Me.Close()
            Case Keys.F8
                ' F8 works only while the hex-adjust button is shown.
                If cmdHexAdjust.Visible Then e.Handled = True : MeHexAdjust()
            Case Keys.L
                If e.Control AndAlso Not mnuViewList.Enabled Then
                    e.Handled = True
                    MyMsgBox2X.MyMsgBoxOk("No list is associated with this sequence database.")
                End If
            Case Keys.S
                ' Ctrl+S belongs to the last-snapshot menu item; Ctrl+Shift+S saves.
                If e.Control AndAlso e.Shift Then
                    e.Handled = True
                    Dim SuccessFlag As Boolean
                    SaveThisSequence(SuccessFlag)
                End If
        End Select
    End Sub

#End Region

#Region "Edit buffer and processed text"

    ''' <summary>
    ''' Enter dances the first line of the buffer (Shift+Enter starts a new line); Backspace in an
    ''' empty buffer takes the last processed line back.
    ''' </summary>
    Private Sub rtfEditBuffer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtfEditBuffer.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                ' Shift+Enter is left to the box, so it inserts a line break.
                If e.Shift Then Exit Sub
                e.Handled = True
                e.SuppressKeyPress = True
                ForwardOneLine()
            Case Keys.Back
                ' Backspace takes a line back only when the buffer is empty, and otherwise it
                ' edits as usual.
                If rtfEditBuffer.TextLength = 0 AndAlso PrNText > 0 Then
                    e.Handled = True
                    e.SuppressKeyPress = True
                    UndoOneLine()
                End If
        End Select
    End Sub

    Private Sub rtfEditBuffer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtfEditBuffer.KeyPress
        ' The Enter already handled in KeyDown must not also break the line.
        If e.KeyChar = ChrW(13) AndAlso Not Control.ModifierKeys = Keys.Shift Then e.Handled = True
    End Sub

    ''' <summary>
    ''' After Enter the abbreviation database expands what was typed at the caret.
    ''' </summary>
    Private Sub rtfEditBuffer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtfEditBuffer.KeyUp
        Select Case e.KeyCode
            Case Keys.Space, Keys.OemPeriod, Keys.Oemcomma
                ' The semaphore stops a nested run while the typed text is being replaced.
                If ChangeTextLineSemaphore <> 0 Then Exit Sub
                ChangeTextLineSemaphore = 1
                Try
                    Dim Pos As Integer = rtfEditBuffer.SelectionStart
                    Dim LineStart As Integer = rtfEditBuffer.GetFirstCharIndexOfCurrentLine
                    ' The text from the start of the caret's line up to the caret is what gets
                    ' expanded.
                    Dim Word As String = rtfEditBuffer.Text.Substring(LineStart, Pos - LineStart)
                    Dim Expanded As String = Word
                    Csds2X.AbbreviationDatabase.CapFormatLine(Expanded, PrMaxLevelIndex, 1)
                    ' The text is replaced only when the expansion differs apart from trailing
                    ' spaces and is not blank, and a single space is added after it.
                    If Expanded.TrimEnd <> Word.TrimEnd AndAlso Expanded.Trim.Length > 0 Then
                        rtfEditBuffer.Select(LineStart, Pos - LineStart)
                        rtfEditBuffer.SelectedText = Expanded.TrimEnd & " "
                    End If
                Catch ex As Exception
                    ExceptionMessage(ex, "")
                End Try
                ChangeTextLineSemaphore = 0
        End Select
    End Sub

    ''' <summary>
    ''' The help under the edit buffer shows while nothing is typed yet, or when asked for (Help menu).
    ''' </summary>
    Private Sub UpdateEditHelp()
        Dim HelpFlag As Boolean = EditHelpVisibleFlag OrElse (PrNText = 0 AndAlso rtfEditBuffer.TextLength = 0)
        ' Only a change of state shows or hides the panel and lays out the buffer again.
        If HelpFlag = EditHelpShownFlag Then Exit Sub
        EditHelpShownFlag = HelpFlag
        panelEditHelp.Visible = HelpFlag
        MeResize()
    End Sub

    Private Sub rtfEditBuffer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfEditBuffer.TextChanged
        ' Keeps the Execute and Clear buttons in step while typing, without a full UpdateDep.
        UpdateEditHelp()
        ToolbarRoutX.TbButtonEnable(ToolbarEditBottom, TBB(TBB_EXECUTE), rtfEditBuffer.Text.Trim.Length > 0)
        ToolbarRoutX.TbButtonEnable(ToolbarEditBottom, TBB(TBB_CLEAR), rtfEditBuffer.TextLength > 0)
    End Sub

    ''' <summary>
    ''' Double-clicking a processed line takes it and every line after it back into the edit buffer,
    ''' so the sequence can be changed from there.
    ''' </summary>
    Private Sub rtfProcessed_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfProcessed.DoubleClick
        ' The row index plus one is the line number, because UpdateProcessed writes one row per
        ' line.
        Dim LineNum As Integer = rtfProcessed.GetLineFromCharIndex(rtfProcessed.SelectionStart) + 1
        If LineNum < 1 OrElse LineNum > PrNText Then Exit Sub
        Do While PrNText >= LineNum
            UndoOneLine()
        Loop
    End Sub

    Private Sub rtfProcessed_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles rtfProcessed.PreviewKeyDown
        ' Typing while the processed text has focus goes to the edit buffer.
        If e.KeyCode = Keys.Return OrElse (Not e.Control AndAlso e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.Z) Then Misc.SetFocusTo(rtfEditBuffer)
    End Sub

    Private Sub MeInsertNewLine()
        With rtfEditBuffer
            Dim LineStart As Integer = .GetFirstCharIndexOfCurrentLine
            ' A line feed goes in at the start of the caret's line and the caret returns there,
            ' leaving it on a new empty line above that text.
            .SelectionStart = LineStart
            .SelectionLength = 0
            .SelectedText = vbLf
            .SelectionStart = LineStart
        End With
        Misc.SetFocusTo(rtfEditBuffer)
    End Sub

#End Region

End Class
