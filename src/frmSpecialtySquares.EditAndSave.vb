Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the processed view from SeqTextLine(1..NSeqTextLine). The first line gets colour 1
    ''' and the rest colour 0.
    ''' </summary>
    Private Sub UpdateProcessed()
        Dim LineToAppend As String = String.Empty
        Dim RtfBuffer As New System.Text.StringBuilder
        Try

            With rtfProcessed
                .Clear()
                .Text = ""
                .Refresh()
            End With

            SEQLINE1X.SeqConvertLineRtfInit(RtfBuffer, MeFontName, MeFontSize)

            Dim ForeColor As Short
            Dim LineNum As Integer
            Dim SeqTextLineAttributes As Integer

            For LineNum = 1 To NSeqTextLine
                LineToAppend = SeqTextLine(LineNum)
                PARSCNAMX.ProcessSquiggleBrackets(LineToAppend, SeqTextLineAttributes, 1)
                If (LineNum = 1) Then
                    ForeColor = 1
                Else
                    ForeColor = 0
                End If
                RtfBuffer.Append(SEQLINE1X.SeqLineToRtfFormat(LineToAppend, ForeColor))
            Next LineNum

            RtfBuffer.Append("\par ")
            Dim SaveSelectionStart As Integer = RtfBuffer.Length
            RtfBuffer.Append("}")

            With rtfProcessed
                .Rtf = RtfBuffer.ToString
                .SelectionStart = SaveSelectionStart
            End With

            'Add hanging indentation for sub-lines within progressive lines
            With rtfProcessed
                .SelectAll()
                ' The hanging indent applies to wrapped sub-lines of every paragraph, not only the
                ' last one.
                .SelectionHangingIndent = 13
                .SelectionStart = 0
                .SelectionLength = 0
            End With

            RtfRoutX.RtfScrollToBottom(rtfProcessed)
            rtfProcessed.ReadOnly = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' Runs even after an exception, so dependent state is refreshed either way.
        AfterProcessedChanged()
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        MeNew()
    End Sub

    Private Sub mnuFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFont.Click
        MeFont()
    End Sub

    Private Sub mnuFormationSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFormationSize.Click
        MeInsertedFormationSize()
    End Sub

    Private Sub mnuHelpProgressiveSquares_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpProgressiveSquares.Click
        HelpDatabaseX.HelpDatabase.ShowUniqueId(87, 0)
    End Sub

    Private Sub mnuCopyTextToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyTextToClipboard.Click
        MeCopyAllTextToClipboard()
    End Sub

    ''' <summary>
    ''' AllFlag True copies processed plus pending text. False copies only the processed display.
    ''' </summary>
    Private Sub MeCopyAllTextToClipboard(Optional ByVal AllFlag As Boolean = True)

        Try
            Dim S As String
            Dim SS As String

            If AllFlag Then
                S = GetAllText()
            Else
                S = rtfProcessed.Text
            End If

            ClipboardTextSet(S, 0)

            SS = "Text copied to clipboard" & vbNewLine & vbNewLine & S
            MyMsgBox2NoReturn(SS, vbInformation, "", MyMsgBox2X.MMB2.ME, 2, 0, 0, "", "", "")

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' On OK, clears everything and re-executes the whole edited text from the start.
    ''' </summary>
    Private Sub MeEditText()
        Dim OkayFlag As Boolean

        Try
            Dim S As String = GetAllText()
            BigEditString("Edit Sequence Text", S, -1, BigEditX.EnumBigEditIconIndex.TEXT, OkayFlag, 600, "")

            If OkayFlag Then
                ' The edited text replaces the current sequence entirely.
                MeClearAll(False)
                rtfEditBuffer.Text = S
                MeGo()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuViewALevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewALevel.Click
        LevelViewWithLoop(Me)
    End Sub

    Private Sub SeqDatabaseRead()
        Try
            Dim SeqRecord As DatabaseCsdsX.SeqRecord
            Dim IoError As SeqIoRoutX.EnumSeqIoError

            ' On a read error the form is left unchanged.
            SeqRecord = SeqDbDataRecGet(PassedSeqDbName, PassedSeqIndex, 5, IoError)
            If (IoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then Exit Sub

            rtfProcessed.Text = String.Empty
            NSeqTextLine = 0

            MeClearAll(False)

            ' Stored trimmed to match the comparison in UpdateModified.
            LastSavedText = SeqRecordToSeqText(SeqRecord).Trim()
            rtfEditBuffer.Text = LastSavedText

            MeGo()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSaveAsNewSequence(ByRef CancelFlag As Boolean)

        'Save the current sequence as a new sequence

        Dim NewSeqIndex As Integer
        Dim SelectSeqIndex As Integer
        Dim DestSeqDbName As String = ""
        Dim SS, Msg, NewSeqGlobalName As String
        Dim IoError As SeqIoRoutX.EnumSeqIoError
        Dim IsConcept As Integer
        Dim DatabaseLocked As Boolean
        Dim CreateCancelFlag As Boolean
        Dim NewSeqRecord As DatabaseCsdsX.SeqRecord
        Dim FirstRecord As DatabaseCsdsX.SeqFirstRecord
        Dim DoneFlag As Boolean

        Try

            ' Starts as cancelled so every early Exit Sub reports cancellation. It is cleared only
            ' after the record has been written.
            CancelFlag = True

            Msg = "This sequence must be saved in a database of" + vbNewLine + vbNewLine + _
                  "Type = " + SeqTypeToStr(PassedSeqType)
            MyMsgBox2NoReturn(Msg, vbInformation, "Note", MyMsgBox2X.MMB2.ME, 8256, 0, 0, "", "", "")

            DoneFlag = True

            ' Repeats the database picker until the chosen database's first record has the same
            ' type as this sequence. An unlocked result means the user backed out.
            Do While (DoneFlag)

                SeqDatabaseSelect("Save to", DestSeqDbName, SelectSeqIndex, IsConcept, DatabaseLocked, 513)
                Activate()

                If (DatabaseLocked = False) Then Exit Sub

                FirstRecord = SeqDatabaseList.FirstRecGet(DestSeqDbName, IoError)
                If (IoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then Exit Sub
                If (FirstRecord.SeqType = PassedSeqType) Then
                    DoneFlag = False
                Else
                    Msg = "Database " + DestSeqDbName + " is not Type = '" + SeqTypeToStr(PassedSeqType) + "'." + vbNewLine + vbNewLine + _
                          "Please select a different database or create a new one." + vbNewLine + vbNewLine + _
                          "Press OK to continue..."
                    MyMsgBox2NoReturn(Msg, vbOKOnly, "Incorrect Database Type", MyMsgBox2X.MMB2.ME, 8256, 0, 0, "", "", "")
                End If

            Loop

            SeqEditCreateNewSequence(DestSeqDbName, NewSeqIndex, CreateCancelFlag)

            If (CreateCancelFlag = True) Then Exit Sub

            NewSeqGlobalName = DestSeqDbName + "-" + CStr(NewSeqIndex)

            NewSeqRecord = SeqDbDataRecGet(DestSeqDbName, NewSeqIndex, 5, IoError)
            If (IoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then Exit Sub

            SS = GetAllText()
            NewSeqRecord.Text = SS
            ' CShort throws OverflowException for text longer than 32767 characters. The Catch
            ' then reports it, the record is not written and CancelFlag stays True.
            NewSeqRecord.LenText = CShort(SS.Length)

            MeUpdateProofread(NewSeqRecord)

            SeqDbDataRecPut(DestSeqDbName, NewSeqIndex, NewSeqRecord)

            LastSavedText = GetAllText().Trim()
            UpdateModified(8)

            CancelFlag = False

            ' Must be set before UpdateModified(14) so the title shows the new name and the save
            ' menus are hidden.
            PassedSeqDbName = DestSeqDbName
            PassedSeqIndex = NewSeqIndex

            SeqLastEditedPut(PassedSeqDbName, PassedSeqIndex, 1)
            SeqHistory.Add(PassedSeqDbName + "@" + CStr(PassedSeqIndex), "", "")

            SeqLastEditedPut(PassedSeqDbName, PassedSeqIndex, 1)
            UpdateModified(14)

            GetMaxLevel()

            Msg = "Saved as " + NewSeqGlobalName
            MyMsgBox2NoReturn(Msg, vbOKOnly, "Success", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Suppresses Enter so the RichTextBox does not insert a line break. KeyPress then runs the
    ''' whole buffer.
    ''' </summary>
    Private Sub rtfEditBuffer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtfEditBuffer.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter
                e.Handled = True
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Return executes all pending lines. Line breaks are added only through the insert-new-line
    ''' toolbar button or menu.
    ''' </summary>
    Private Sub rtfEditBuffer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtfEditBuffer.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Select Case KeyAscii
            Case Keys.Return
                e.Handled = True
                MeGo()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' The static flag drops clicks that arrive while an earlier action, such as a dialog, is still
    ''' running. Val returns 0 for a non-numeric Tag.
    ''' </summary>
    Private Sub ToolbarEditBuffer_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarEditBuffer.ItemClicked
        Static BusyFlag As Boolean = False
        If (BusyFlag = True) Then Exit Sub
        BusyFlag = True

        Try

            Select Case Val(eventArgs.ClickedItem.Tag)
                Case TBB(0) : MeEditBufferClear()
                Case TBB(1) : MeInsertNewLine()
                Case TBB(2) : MeFindByConcept()
                Case TBB(3) : MeFindBySnapshot()
                Case TBB(4) : MeFindGetout()
                Case TBB(6) : Navigate(EnumNavigate.UndoAll)
                Case TBB(5) : Navigate(EnumNavigate.UndoOne)
                Case TBB(7) : Navigate(EnumNavigate.ForwardOne)
                Case TBB(8) : Navigate(EnumNavigate.ForwardAll)
                Case TBB(9) : HelpDatabase.ShowUniqueId(64, 0)
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        BusyFlag = False
    End Sub

    Private Sub rtfEditBuffer_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles rtfEditBuffer.TextChanged

        Try

            MeUpdateNavButtons()

            Dim EditHelpVisible As Boolean = True

            ' The help panel shows only when the buffer is blank and no line has been processed.
            If (rtfEditBuffer.Text.Trim.Length > 0) Then
                EditHelpVisible = False
            ElseIf (NSeqTextLine > 0) Then
                EditHelpVisible = False
            End If

            panelEditHelp.Visible = EditHelpVisible

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeEditBufferClear()
        Dim UserResp As MsgBoxResult
        Dim S As String
        Dim SuppressFutureConfirmationsFlag As Boolean

        Try

            ' Choosing "Do not show this prompt again" is saved to the registry and takes effect
            ' for later clears.
            If (SeqEditGraphicsConfirmClearFlag = True) Then
                S = "Clear contents of edit buffer?"
                UserResp = MyMsgBox2Checkbox(S, vbYesNo Or vbQuestion Or vbDefaultButton2, "Confirm Clear", _
                    "Do not show this prompt again", SuppressFutureConfirmationsFlag, MyMsgBox2X.MMB2.DOCUMENT, 512, 0, 0, "", "", "")
                If (SuppressFutureConfirmationsFlag = True) Then
                    SeqEditGraphicsConfirmClearFlag = False
                    RegistryWriteBoolean("SeqEditGraphicsConfirmClearFlag", SeqEditGraphicsConfirmClearFlag)
                End If
            Else
                UserResp = MsgBoxResult.Yes
            End If

            If (UserResp = MsgBoxResult.Yes) Then
                rtfEditBuffer.Text = String.Empty
                UpdateModified(10)
            End If

            SetFocusTo(rtfEditBuffer)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Splits the text at the caret, inserts a line feed and places the caret after it. Example:
    ''' "abc" with the caret at 1 becomes "a" + vbLf + "bc" with the caret at 2.
    ''' </summary>
    Private Sub MeInsertNewLine()
        Dim str1 As String
        Dim str2 As String
        Dim s As String
        Dim Pos As Integer
        Try
            With rtfEditBuffer
                s = .Text
                Pos = .SelectionStart
            End With

            If (Pos <= 0) Then
                str1 = ""
                str2 = s
            ElseIf (Pos >= s.Length) Then
                str1 = s
                str2 = ""
            Else
                ' Mid is 1-based, so Mid(s, 1, Pos) is the Pos characters before the caret.
                str1 = Mid(s, 1, Pos)
                str2 = Mid(s, Pos + 1)
            End If
            With rtfEditBuffer
                .Text = str1 & vbLf & str2
                .SelectionStart = Pos + vbLf.Length
            End With

            UpdateModified(11)
            SetFocusTo(rtfEditBuffer)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Navigate(ByVal Ind As EnumNavigate)
        Try

            Select Case Ind
                Case EnumNavigate.UndoAll : UndoAllLines()
                Case EnumNavigate.UndoOne : UndoOneLine()
                Case EnumNavigate.ForwardOne : ForwardOneLine()
                Case EnumNavigate.ForwardAll : MeGo()
                Case Else
                    MyMsgBoxExclamation("Navigate Ind=" + CStr(Ind))
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuHelpSequenceTextSpecialCharacters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpSequenceTextSpecialCharacters.Click
        HelpDatabase.ShowUniqueId(64, 0)
    End Sub

    Private Sub mnuEditInsertNewLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditInsertNewLine.Click
        MeInsertNewLine()
    End Sub

    Private Sub mnuEditText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditText.Click
        MeEditText()
    End Sub

    Private Sub rtfProcessed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtfProcessed.TextChanged
        MeUpdateNavButtons()
    End Sub

    ''' <summary>
    ''' Undo buttons need processed text. Clear and forward buttons need pending text in the edit
    ''' buffer.
    ''' </summary>
    Private Sub MeUpdateNavButtons()
        Try
            NavigateBackOkayFlag = (rtfProcessed.Text.Trim.Length > 0)
            TbButtonEnable(ToolbarEditBuffer, TBB(5), NavigateBackOkayFlag)
            TbButtonEnable(ToolbarEditBuffer, TBB(6), NavigateBackOkayFlag)

            NavigateForwardOkayFlag = (rtfEditBuffer.Text.Trim.Length > 0)
            TbButtonEnable(ToolbarEditBuffer, TBB(0), NavigateForwardOkayFlag)
            TbButtonEnable(ToolbarEditBuffer, TBB(7), NavigateForwardOkayFlag)
            TbButtonEnable(ToolbarEditBuffer, TBB(8), NavigateForwardOkayFlag)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs only the first line of the edit buffer. A line that fails to execute goes back to the
    ''' top of the buffer so it can be corrected; a line that succeeds is dropped. The static flag
    ''' ignores re-entry while a call is executing.
    ''' </summary>
    Private Sub ForwardOneLine()
        Static BusyFlag As Boolean = False
        Dim S, TextToInsert As String
        Dim Pos As Integer
        Dim Str1 As String = String.Empty
        If (BusyFlag = True) Then Exit Sub
        BusyFlag = True
        Try

            Dim Str As String = rtfEditBuffer.Text

            Dim CheckAgainFlag As Boolean = True

            ' Trims and strips leading and trailing line feeds, repeating until neither end
            ' changes, so the line split below never picks up an empty call.
            Do While (CheckAgainFlag)
                CheckAgainFlag = False

                Str = Str.Trim()

                Pos = InStr(Str, vbLf)
                If ((Pos = 1) And (Str.Length > 1)) Then
                    CheckAgainFlag = True
                    Str = Mid(Str, vbLf.Length + 1)
                End If

                If (Str.Length > 0) Then
                    If (Mid(Str, (Str.Length - vbLf.Length) + 1) = vbLf) Then
                        If (Str.Length <= vbLf.Length) Then
                            Str = String.Empty
                        Else
                            CheckAgainFlag = True
                            Str = Mid(Str, 1, (Str.Length - vbLf.Length))
                        End If
                    End If
                End If

            Loop

            ' Jumps past the Try to the label, so BusyFlag is still reset when there is nothing to
            ' run.
            If (Str.Length <= 0) Then GoTo ContinueSub

            Pos = InStr(Str, vbLf)
            If (Pos <= 0) Then
                S = Str
                TextToInsert = String.Empty
            Else
                S = Mid(Str, 1, (Pos - 1))
                TextToInsert = Mid(Str, Pos + vbLf.Length)
            End If
            Dim ExecutedOkay As Boolean = MeExecuteCall(S)
            MeDisplayPosition()

            ' Example: buffer "swing thru" + vbLf + "recycle" gives S = "swing thru" and
            ' TextToInsert = "recycle". On failure the buffer becomes the original two lines
            ' again.
            If Not (ExecutedOkay) Then
                If (TextToInsert.Length > 0) Then
                    TextToInsert = S + vbLf + TextToInsert
                Else
                    TextToInsert = S
                End If
            End If
            rtfEditBuffer.Text = TextToInsert

            UpdateModified(12)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
ContinueSub:
        BusyFlag = False
    End Sub

    ''' <summary>
    ''' Moves every processed line back in front of the pending edit buffer text and clears the
    ''' processed list.
    ''' </summary>
    Private Sub UndoAllLines()
        Static BusyFlag As Boolean = False
        Dim S As String
        Dim Str1 As String
        Dim I As Integer
        If (BusyFlag = True) Then Exit Sub
        BusyFlag = True
        Try

            S = String.Empty

            For I = 1 To NSeqTextLine
                S = S + SeqTextLine(I)
                If (I < NSeqTextLine) Then
                    S = S + vbLf
                End If
            Next I

            Str1 = rtfEditBuffer.Text.Trim()
            MeClearAll(False)
            ' Adds a separator only when both parts are non-empty, so no blank line is created.
            ' Example: processed "A","B" and buffer "C" give "A" + vbLf + "B" + vbLf + "C".
            If (S.Length > 0 And Str1.Length > 0) Then S = S + vbLf
            rtfEditBuffer.Text = S + Str1
            UpdateModified(13)

            SetFocusTo(rtfEditBuffer)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        AfterProcessedChanged()

        BusyFlag = False
    End Sub

    Private Sub mnuSaveAsRtf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAsRtf.Click, mnuSaveAsRtf2.Click
        Dim CancelFlag As Boolean
        MeSaveAs(True, CancelFlag)
    End Sub

    ''' <summary>
    ''' Returns the processed lines followed by the trimmed pending buffer, each ending with
    ''' Environment.NewLine. Returns an empty string when both are empty.
    ''' </summary>
    Private Function GetAllText() As String
        Dim RetVal As New System.Text.StringBuilder
        Try
            Dim LineNum As Integer
            For LineNum = 1 To NSeqTextLine
                RetVal.AppendLine(SeqTextLine(LineNum))
            Next LineNum

            Dim EditBufOutput As String = rtfEditBuffer.Text.Trim()
            If (EditBufOutput.Length > 0) Then RetVal.AppendLine(EditBufOutput)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return RetVal.ToString()
    End Function

    ''' <summary>
    ''' Compares the trimmed full text with LastSavedText, so LastSavedText must always be stored
    ''' trimmed, or the form always shows as modified. Example title: "Db-5 - " &amp; WhatStr &amp;
    ''' " *".
    ''' </summary>
    Private Sub UpdateModified(ByVal DebugFromWhere As Integer)
        Try
            Dim NewMeText As String = GetAllText().Trim()
            ModifiedSinceLastSaveFlag = (NewMeText <> LastSavedText)

            Dim TitleStr As String = ""
            ' PassedSeqDbName must not be Nothing here; .Length would throw and the title would
            ' not be updated.
            If (PassedSeqDbName.Length > 0 AndAlso PassedSeqIndex > 0) Then
                Dim NameStr As String = PassedSeqDbName & "-" & CStr(PassedSeqIndex)
                TitleStr = NameStr & " - "
            End If
            TitleStr += WhatStr

            If (ModifiedSinceLastSaveFlag = True) Then TitleStr += " *"

            Text = TitleStr

            ' Once the sequence has a database name and a positive index, the save-to-database
            ' menus are hidden. Nothing here shows them again.
            If (PassedSeqDbName.Length > 0 AndAlso PassedSeqIndex > 0) Then
                mnuSaveToSequenceDatabase.Visible = False
                mnuSeqDatabaseWriteNewSeq2.Visible = False
                mnuAddToDance.Enabled = True
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the caller should cancel its own action. Returns False when saving was
    ''' done, declined or not needed.
    ''' </summary>
    Private Function SaveCurrentSequence() As Boolean
        'Ask the user if he wants to save the current sequence, if appropriate

        Dim ExistsFlag As Boolean
        Dim UserResp As MsgBoxResult
        Dim IoError As SeqIoRoutX.EnumSeqIoError
        Dim Msg As String
        Dim SeqRecord As DatabaseCsdsX.SeqRecord
        Dim Buttons(3) As String

        Try
            If (ModifiedSinceLastSaveFlag = False) Then Return False

            ' Text that is empty once parenthesised parts are removed is not offered for saving.
            Dim SS As String = RemoveParenX.RemoveParentheses(GetAllText(), RemoveParenX.ParenType.NORMAL).Trim()
            If (SS.Length <= 0) Then Return False

            ExistsFlag = False
            ' Saves in place only when the current database's first record can still be read.
            ' Otherwise the user is offered a save as a new sequence.
            If (PassedSeqDbName.Length > 0) AndAlso (PassedSeqIndex > 0) Then
                Dim SFR As DatabaseCsdsX.SeqFirstRecord = SeqDatabaseList.FirstRecGet(PassedSeqDbName, IoError)
                If IoError = SeqIoRoutX.EnumSeqIoError.SUCCESS Then ExistsFlag = True
            End If

            If (ExistsFlag = True) Then
                Msg = PassedSeqDbName + "-" + CStr(PassedSeqIndex) + vbCrLf + vbCrLf + _
                      "Sequence has been modified." + vbCrLf + vbCrLf + _
                      "Save changes ?"
                UserResp = MyMsgBox2(Msg, vbOKCancel Or vbQuestion Or vbAbortRetryIgnore Or vbDefaultButton3, _
                    "Confirm Save Changes", MyMsgBox2X.MMB2.NONE, 25090, 6144, 0, "", "", "")
                Select Case UserResp
                    Case Is = MsgBoxResult.Yes
                        SeqRecord = SeqDbDataRecGet(PassedSeqDbName, PassedSeqIndex, 5, IoError)
                        If (IoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then Return True
                        SS = (GetAllText())
                        SeqRecord.Text = SS
                        ' Same CShort limit as a new save: more than 32767 characters throws and
                        ' nothing is written.
                        SeqRecord.LenText = CShort(SS.Length)
                        MeUpdateProofread(SeqRecord)
                        SeqDbDataRecPut(PassedSeqDbName, PassedSeqIndex, SeqRecord)
                        LastSavedText = (GetAllText().Trim)
                        SeqHistory.Add(PassedSeqDbName + "@" + CStr(PassedSeqIndex), "", "")
                        SeqLastEditedPut(PassedSeqDbName, PassedSeqIndex, 1)
                        UpdateModified(1)
                        GoTo ContinueSub

                    Case Is = MsgBoxResult.No
                        GoTo ContinueSub

                    ' Any answer other than Yes or No, including Cancel, returns True.
                    Case Else
                        Return True

                End Select

            Else
                Buttons(1) = "Save to Sequence Database"
                Buttons(2) = "Do Not Save"
                Buttons(3) = "Cancel"
                Dim Prompt As String = "Save this sequence ?"
                Dim DefaultSelection As Integer = 3
                ButtonBox(Me, "Save Sequence?", Prompt, 3, Buttons, DefaultSelection, MyMsgBox2X.MMB2.NONE, 848, 0)
                ' The code reads the chosen button back from DefaultSelection. Buttons is 1-based
                ' and Buttons(0) is unused.
                Select Case DefaultSelection
                    Case Is = 1
                        Dim CancelFlag As Boolean = False
                        MeSaveAsNewSequence(CancelFlag)
                        ' A cancelled or failed save as new also cancels the caller.
                        Return CancelFlag
                    ' "Do Not Save" falls through to Return False.
                    Case Is = 2
                    Case Else
                        Return True
                End Select
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
            Return True
        End Try
ContinueSub:

        Return False

    End Function

    Private Sub MeFindByConcept()
        Dim Preselect As Boolean
        Dim CallName As String
        Dim FindOtherVal As Integer

        Try
            Dim DialogBox1 As New frmSnapShowMeViaPandC
            ' The last processed line is passed as the previous call, or "" when none has been
            ' run.
            If (NSeqTextLine <= 0) Then
                DialogBox1.PreviousCallName = ""
            Else
                DialogBox1.PreviousCallName = SeqTextLine(NSeqTextLine)
            End If
            DialogBox1.SeqDbName = PassedSeqDbName
            DialogBox1.ListName = ""
            ' Sequence type 7 takes its start state from ProgStateData(1, 1). Other types take
            ' theirs from StateData(1).
            If (PassedSeqType = 7) Then
                DialogBox1.OrigStateData = CopyOfStateDataRecord(ProgStateData(1, 1))
            Else
                DialogBox1.OrigStateData = CopyOfStateDataRecord(StateData(1))
            End If
            DialogBox1.ShowDialog()
            CallName = DialogBox1.SelectedCallName
            FindOtherVal = DialogBox1.FindOtherVal
            DialogBox1.Dispose()
            DialogBox1 = Nothing

            If (CallName.Length > 0) Then
                Preselect = MeAddCall(CallName)
                Exit Sub
            End If

            ' With no call chosen, the dialog can hand over to snapshot (1) or getout (3). Each
            ' hand-over is a nested call.
            Select Case FindOtherVal
                Case 1 : MeFindBySnapshot()
                Case 3 : MeFindGetout()
                Case Else : SetFocusTo(rtfEditBuffer)
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeFindBySnapshot()
        Dim Preselect As Boolean
        Dim CallName As String
        Dim FindOtherVal As Integer
        Try
            Dim DialogBox1 As New frmSnapShowMeViaSnapshot
            If (NSeqTextLine <= 0) Then
                DialogBox1.PreviousCallName = ""
            Else
                DialogBox1.PreviousCallName = SeqTextLine(NSeqTextLine)
            End If
            DialogBox1.SeqDbName = PassedSeqDbName
            If (PassedSeqType = 7) Then
                DialogBox1.OrigStateData = CopyOfStateDataRecord(ProgStateData(1, 1))
            Else
                DialogBox1.OrigStateData = CopyOfStateDataRecord(StateData(1))
            End If
            DialogBox1.ShowDialog()
            CallName = DialogBox1.SelectedCallName
            FindOtherVal = DialogBox1.FindOtherVal
            DialogBox1.Dispose()
            DialogBox1 = Nothing

            If (CallName.Length > 0) Then
                Preselect = MeAddCall(CallName)
                Exit Sub
            End If

            ' As in MeFindByConcept, but 2 hands over to concept search.
            Select Case FindOtherVal
                Case 2 : MeFindByConcept()
                Case 3 : MeFindGetout()
                Case Else : SetFocusTo(rtfEditBuffer)
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuShowMeViaPrefixAndCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowMeViaPrefixAndCall.Click
        MeFindByConcept()
    End Sub

    Private Sub mnuShowMeViaSnapshot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowMeViaSnapshot.Click
        MeFindBySnapshot()
    End Sub

    Private Sub cmdContraNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContraNew.Click
        Dim DialogResult As Integer
        Try
            ContraCallsDatabase.DatabaseView(GetContraPermStr(), DialogResult)
            ContraCallExecuteByIndex(DialogResult)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
