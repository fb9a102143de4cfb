Imports System.Runtime.InteropServices

''' <summary>
''' Stateless helpers that take the target box as their first argument. Most wrap their work in Try
''' and pass exceptions to ExceptionMessage instead of throwing.
''' </summary>
Module RtfRoutX
    ''' <summary>
    ''' display save as dialog and save file
    ''' </summary>
    Public Sub RtfSaveAs(ByVal RichTextBox1 As RichTextBox, _
                         ByVal DefaultFolder As String, _
                         ByVal DefaultFilenameWithoutExtension As String, _
                         ByRef WasSavedFlag As Boolean, _
                         ByRef CloseParentFlag As Boolean, _
                         ByVal OptionMask As Int16)
        Try
            ' Both flags are cleared first. Every early exit then reports not saved and not
            ' closing the parent: a cancelled prompt, a cancelled dialog, a failed write or an
            ' exception.
            WasSavedFlag = False
            CloseParentFlag = False

            'get region
            Const INT_one As Int32 = 1
            Const INT_two As Int32 = 2
            Dim SaveRegionFlag As Boolean = True
            ' The prompt only appears when text is selected. With no selection the entire contents
            ' are saved without asking.
            If RichTextBox1.SelectionLength > 0 Then
                ' Index 0 is left empty. The two labels sit at 1 and 2 so they match the button
                ' number tested below.
                Dim BoxAr(INT_two) As String
                BoxAr(INT_one) = "Entire contents"
                BoxAr(INT_two) = "Selected region only"
                Dim ButtonPressedInt32 As Int32 = 2
                ButtonBox(Nothing, "Confirm Save", "Save to file?", INT_two, BoxAr, ButtonPressedInt32, MMB2.NONE, CType(INT_one, Short), 0)
                ' A result of zero or less is treated as cancel, and nothing is written.
                If ButtonPressedInt32 <= 0 Then
                    Exit Sub
                End If
                ' Button 1 ("Entire contents") keeps SaveRegionFlag True. Any other positive
                ' button saves only the selection.
                SaveRegionFlag = ButtonPressedInt32 = 1
            End If

            'get output filename
            Dim BaseFilename As String
            ' A null or empty name falls back to "temp", giving for example "temp.rtf" or
            ' "temp.txt".
            If String.IsNullOrEmpty(DefaultFilenameWithoutExtension) Then
                BaseFilename = "temp"
            Else
                BaseFilename = RemoveIllegalFilenameCharacters(DefaultFilenameWithoutExtension)
            End If
            ' Nothing becomes an empty string, so FolderAndFilename always receives a string.
            If String.IsNullOrEmpty(DefaultFolder) Then DefaultFolder = String.Empty
            Dim DefaultFn As String
            Dim Ft As String
            Dim FtIdx As Int32
            ' OptionMask bits: 1 defaults to RTF with filter 1 selected, 2 lets the open prompt
            ' set CloseParentFlag, and 4 offers to open the saved file. With bit 1 clear the
            ' default is .txt and filter 2 ("Text Files") is preselected.
            If (OptionMask And 1) <> 0 Then
                DefaultFn = FolderAndFilename(DefaultFolder, BaseFilename & ".rtf")
                Ft = "Rich Text Format (*.rtf)|*.rtf|Text Files (*.txt)|*.txt"
                FtIdx = 1
            Else
                DefaultFn = FolderAndFilename(DefaultFolder, BaseFilename & ".txt")
                Ft = "All Files (*.*)|*.*|Text Files (*.txt)|*.txt"
                FtIdx = 2
            End If
            Dim FnGpo As Boolean
            Call GetOutputPathname("Output file", DefaultFn, Ft, FtIdx, FnGpo, 0)
            ' DefaultFn is read again below as the output path. FnGpo False means the dialog was
            ' cancelled.
            If Not FnGpo Then
                Exit Sub
            End If

            'build output string
            Dim RtfStr As String
            ' The format depends on whether the path's extension is ".rtf", compared without
            ' regard to case, not on the filter chosen.
            If String.Equals(System.IO.Path.GetExtension(DefaultFn), ".rtf", StringComparison.OrdinalIgnoreCase) Then
                If SaveRegionFlag Then
                    RtfStr = RichTextBox1.Rtf
                Else
                    RtfStr = RichTextBox1.SelectedRtf
                End If
            Else
                If SaveRegionFlag Then
                    ' Plain text output has its line breaks normalised to CRLF.
                    RtfStr = RtfTextWithCrlfFix(RichTextBox1)
                Else
                    RtfStr = RtfSelectedTextWithCrlfFix(RichTextBox1)
                End If
            End If

            'write output file
            Dim Wef As Boolean
            Call FileContentsWriteString(DefaultFn, RtfStr, Wef)
            ' Wef True means the write failed, so WasSavedFlag stays False.
            If Wef Then
                Exit Sub
            End If
            WasSavedFlag = True

            'prompt to open if wanted
            If (OptionMask And 4) <> 0 Then
                Dim PromptStr As String = "Open the file just created?"
                Dim CallingForm As Form = Form.ActiveForm
                If (OptionMask And 2) = 0 Then
                    OutputFileCreated("", "Output File Created", DefaultFn, 0)
                Else
                    OutputFileCreated("", "Output File Created", DefaultFn, CloseParentFlag, 32)
                End If
            End If

        Catch ex As Exception
            ' Exceptions are reported, not rethrown. Flags cleared above keep their False values
            ' if the failure came before the save.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' locate next instance of string starting at caret
    ''' </summary>
    Public Sub RtfFindNext(ByVal RichTextBox1 As RichTextBox, ByVal StrToFind As String, ByVal OptionMask As Int16)
        ' Forward search from the caret, wrapping to the start of the text. Matching is plain
        ' substring matching, not a pattern.
        Try

            'bail if string is empty
            If StrToFind.Length <= 0 Then
                Exit Sub
            End If

            'get compare method
            Dim CompareMethod As CompareMethod
            ' Bit 1 gives a case-sensitive Binary compare. With it clear, the Text compare ignores
            ' case.
            If (OptionMask And 1) <> 0 Then
                CompareMethod = Microsoft.VisualBasic.CompareMethod.Binary
            Else
                CompareMethod = Microsoft.VisualBasic.CompareMethod.Text
            End If

            'find index of next instance of string, wrapping around
            Dim StartCharAtCaret As Int32 = RichTextBox1.SelectionStart
            Dim IdxOfExistingSelection As Int32 = StartCharAtCaret
            Dim AddeN As Int32
            If RichTextBox1.SelectionLength <= 0 Then
                AddeN = 1
            Else
                'skip partially-selected instance of string
                AddeN = 2
            End If
            ' InStr positions are 1-based, so SelectionStart + 1 is the character at the caret.
            ' With no selection, a match starting at the caret is found. With a selection, the
            ' search starts one character later, so the match already selected is passed over.
            ' Example: caret 10 with no selection searches from position 11, which is index 10.
            Dim TargetStrNextCharIdx As Int32 = InStr(IdxOfExistingSelection + AddeN, RichTextBox1.Text, StrToFind, CompareMethod)
            If TargetStrNextCharIdx <= 0 Then
                ' When nothing matches after the caret, the search wraps and runs again from the
                ' first character.
                TargetStrNextCharIdx = InStr(1, RichTextBox1.Text, StrToFind, CompareMethod)
            End If

            'select next instance of string
            If TargetStrNextCharIdx > 0 Then
                ' Converts InStr's 1-based result to the 0-based index SelectionStart uses.
                Dim StartCharIdx As Int32 = TargetStrNextCharIdx - 1
                ' The search wrapped back onto the same selected text, so only one occurrence
                ' exists. It is still reselected below.
                If StartCharIdx = IdxOfExistingSelection AndAlso _
                    RichTextBox1.SelectionLength = StrToFind.Length Then
                    Dim MsgStr As String = _
"There is only one occurrence of the search string" & vbCrLf & _
vbCrLf & _
StrToFind
                    MsgBox(MsgStr, vbOKOnly, "Find")
                End If
                With RichTextBox1
                    .SelectionStart = StartCharIdx
                    .SelectionLength = StrToFind.Length
                End With
            Else
                Dim MsgStr As String = _
"Search string not found:" & vbCrLf & _
vbCrLf & _
StrToFind
                MsgBox(MsgStr, vbOKOnly, "Find")
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' locate previous instance of string at starting caret
    ''' </summary>
    Public Sub RtfFindPrevious(ByVal RichTextBox1 As RichTextBox, ByVal StrToFind As String, ByVal OptionMask As Int16)
        Dim RegexOptions As System.Text.RegularExpressions.RegexOptions = System.Text.RegularExpressions.RegexOptions.None
        Dim Option_Backward As Int32 = 0
        Dim Occurrence As Int32 = 0
        ' Static: one value shared by every call and every box for the life of the program.
        Static OneTimeOnlyFlag As Boolean = True
        Try
            ' Bit 1 clear adds IgnoreCase. Bit 1 set matches case exactly.
            If (OptionMask And 1) = 0 Then
                RegexOptions = System.Text.RegularExpressions.RegexOptions.IgnoreCase
            End If

            'bail if string empty
            If RichTextBox1.TextLength = 0 Then
                Exit Sub
            End If

            'get previous or next instance (wraps)
            Dim SelectionStart As Int32 = RichTextBox1.SelectionStart
            If OneTimeOnlyFlag And SelectionStart = 0 And Option_Backward = 1 Then
                SelectionStart = -1
                OneTimeOnlyFlag = False
            ElseIf Not OneTimeOnlyFlag And SelectionStart = 0 And Option_Backward = 1 Then
                OneTimeOnlyFlag = False
                SelectionStart = 0
            End If

            'bail if search string not found
            Dim MC As System.Text.RegularExpressions.MatchCollection
            ' StrToFind is escaped, so characters such as "." or "(" are matched literally. With
            ' Option_Backward 0 the match is RightToLeft, so the collection runs from the last
            ' match in the text to the first.
            MC = System.Text.RegularExpressions.Regex.Matches(RichTextBox1.Text, _
                    System.Text.RegularExpressions.Regex.Escape(StrToFind), RegexOptions Or If(Option_Backward = 0, System.Text.RegularExpressions.RegexOptions.RightToLeft, System.Text.RegularExpressions.RegexOptions.None))
            ' No match resets OneTimeOnlyFlag before reporting.
            If MC.Count = 0 Then
                OneTimeOnlyFlag = True
                Dim MsgStr As String = _
    "Search string not found:" & vbCrLf & _
    vbCrLf & _
    StrToFind
                MsgBox(MsgStr, vbOKOnly, "Find")
                Exit Sub
            End If

            'get index of previous or next instance
            Dim m As System.Text.RegularExpressions.Match
            For Each m In MC
                Occurrence += 1
                Select Case Option_Backward
                    Case 1    'previous
                        If m.Index > SelectionStart Then
                            RichTextBox1.Select(m.Index, m.Length)
                            Exit Sub
                        ElseIf m.Index <= SelectionStart AndAlso Occurrence = MC.Count Then
                            RichTextBox1.Select(MC.Item(0).Index, MC.Item(0).Length)
                            Exit Sub
                        End If
                    Case 0   'next
                        ' In right-to-left order, the first match starting before the caret is the
                        ' nearest previous one. When none exists, the last element is reached and
                        ' MC.Item(0), the final match in the text, is selected, wrapping to the
                        ' end. Example: matches at 5, 20, 40 and caret 25 select 20. Caret 3
                        ' selects 40.
                        If m.Index < SelectionStart Then
                            RichTextBox1.Select(m.Index, m.Length)
                            Exit Sub
                        ElseIf m.Index >= SelectionStart AndAlso Occurrence = MC.Count Then
                            RichTextBox1.Select(MC.Item(0).Index, MC.Item(0).Length)
                            Exit Sub
                        End If
                End Select
            Next

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' insert rtf add extra
    ''' </summary>
    Public Function RtfAddExtra(ByVal PassedStr As String) As String
        If String.IsNullOrEmpty(PassedStr) Then
            Return String.Empty

        End If
        ' Backslashes are escaped first; otherwise the backslashes added before braces would be
        ' doubled again. Example: "a{b}\c" becomes "a\{b\}\\c". Null or empty input returns an
        ' empty string.
        Return PassedStr.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
    End Function

    ''' <summary>
    ''' get top line of rich text box
    ''' </summary>
    Public Function RtfGetTopLine(ByVal RichTextBox1 As RichTextBox) As Int32
        Const EM_GETFIRSTVISIBLELINE As Int32 = 206
        ' Returns the zero-based index of the first visible line.
        Return NativeMethods.SendMessageByVal(RichTextBox1.Handle, EM_GETFIRSTVISIBLELINE, 0, 0)
    End Function

    ''' <summary>
    ''' get bottom line of rich text box
    ''' </summary>
    Public Function RtfGetBottomLine(ByVal RichTextBox1 As RichTextBox) As Int32
        ' Takes the character at the left edge of the last client pixel row. Its line is the
        ' bottom visible line, even if only partly visible.
        Dim BottomCharIdx As Int32 = RichTextBox1.GetCharIndexFromPosition(New Drawing.Point(0, RichTextBox1.ClientSize.Height - 1))
        Return RichTextBox1.GetLineFromCharIndex(BottomCharIdx)
    End Function

    ''' <summary>
    ''' set rtf top line
    ''' </summary>
    Public Sub RtfSetTopLine(ByVal RichTextBox1 As RichTextBox, ByVal RtfTopLine As Int32)
        Try
            ' Zero or negative targets jump straight to the top instead of scrolling by a relative
            ' count.
            If RtfTopLine <= 0 Then
                RtfScrollToTop(RichTextBox1)
                Exit Sub
            End If
            Dim LineCtScrolled As Int32 = RtfTopLine - RtfGetTopLine(RichTextBox1)
            RtfScrollByLineCount(RichTextBox1, LineCtScrolled)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' paste picture from the clipboard
    ''' </summary>
    Public Sub RtfPastePictureFromClipboard(ByVal RichTextBox1 As RichTextBox)
        Try
            ' The paste message is sent only when the clipboard holds an image, so clipboard text
            ' is never pasted by this routine.
            If ClipboardContainsImage() Then
                Const WM_PASTE As Int32 = 770
                Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, WM_PASTE, 0, 0)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' scroll to text top
    ''' </summary>
    Public Sub RtfScrollToTop(ByVal RichTextBox1 As RichTextBox)
        Const EM_SCROLL As Int32 = 181
        Const SB_TOP As Int32 = 6
        ' EM_SCROLL takes an SB_ code in wParam. The same message with other codes is used by the
        ' routines below.
        Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, EM_SCROLL, SB_TOP, 0)
    End Sub

    ''' <summary>
    ''' scroll to text bottom
    ''' </summary>
    Public Sub RtfScrollToBottom(ByVal RichTextBox1 As RichTextBox)
        Const EM_SCROLL As Int32 = 181
        Const SB_BOTTOM As Int32 = 7
        Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, EM_SCROLL, SB_BOTTOM, 0)
    End Sub

    ''' <summary>
    ''' scroll up one full page
    ''' </summary>
    Public Sub RtfScrollPageUp(ByVal RichTextBox1 As RichTextBox)
        Const EM_SCROLL As Int32 = 181
        Const SB_PAGEUP As Int32 = 2
        Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, EM_SCROLL, SB_PAGEUP, 0)
    End Sub

    ''' <summary>
    ''' scroll down one full page
    ''' </summary>
    Public Sub RtfScrollPageDown(ByVal RichTextBox1 As RichTextBox)
        Const EM_SCROLL As Int32 = 181
        Const SB_PAGEDOWN As Int32 = 3
        Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, EM_SCROLL, SB_PAGEDOWN, 0)
    End Sub

    ''' <summary>
    ''' scroll up one line
    ''' </summary>
    Public Sub RtfScrollLineUp(ByVal RichTextBox1 As RichTextBox)
        Const EM_SCROLL As Int32 = 181
        Const SB_LINEUP As Int32 = 0
        Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, EM_SCROLL, SB_LINEUP, 0)
    End Sub

    ''' <summary>
    ''' scroll down one line
    ''' </summary>
    Public Sub RtfScrollLineDown(ByVal RichTextBox1 As RichTextBox)
        Const EM_SCROLL As Int32 = 181
        Const SB_LINEDOWN As Int32 = 1
        Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, EM_SCROLL, SB_LINEDOWN, 0)
    End Sub

    ''' <summary>
    ''' scroll far left
    ''' </summary>
    Public Sub RtfScrollFarLeft(ByVal RichTextBox1 As RichTextBox)
        Const WM_HSCROLL As Int32 = 276
        Const SB_LEFT As Int32 = 6
        ' Moves only the horizontal scroll position; the vertical position is unchanged.
        Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, WM_HSCROLL, SB_LEFT, 0)
    End Sub

    ''' <summary>
    ''' scroll up/down by scroll lines
    ''' </summary>
    Public Sub RtfScrollByLineCount(ByVal RichTextBox1 As RichTextBox, ByVal ScrollCount As Int32)
        Const EM_LINESCROLL As Int32 = 182
        Dim HorizontalCount As Int32 = 0
        ' wParam is the horizontal character count and lParam the vertical line count. A negative
        ' line count scrolls up.
        Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, EM_LINESCROLL, HorizontalCount, ScrollCount)
    End Sub
    ''' <summary>
    ''' return the substituted rtf color
    ''' </summary>
    Public Function RtfColorStrFromColor(ByVal PassedColor As System.Drawing.Color) As String
        Dim RedInt32 As Int32
        Dim GreenInt32 As Int32
        Dim BlueInt32 As Int32
        ColorToRgb(PassedColor, RedInt32, GreenInt32, BlueInt32)
        ' Builds one color-table entry. Example: red 255, green 128, blue 0 gives
        ' "\red255\green128\blue0;".
        Return "\red" & RedInt32 & "\green" & GreenInt32 & "\blue" & BlueInt32 & ";"
    End Function

    ''' <summary>
    ''' return the current row and column
    ''' </summary>
    Public Sub RtfGetRowAndColumn(ByVal RichTextBox1 As RichTextBox, ByRef IRow As Int32, ByRef ICol As Int32)
        Try
            With RichTextBox1
                ' Both row and column are 1-based.
                IRow = .GetLineFromCharIndex(.SelectionStart) + 1
                Const EM_LINEINDEX As Int32 = 187
                ' EM_LINEINDEX with -1 returns the first character index of the caret's line.
                ' Example: that line starts at 40 and the caret is at 43, giving column 4.
                ICol = .SelectionStart - NativeMethods.SendMessageByVal(.Handle, EM_LINEINDEX, -1, 0) + 1
            End With

        Catch ex As Exception
            ' Errors with Err.Number 5 are ignored silently.
            If Err.Number <> 5 Then ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' copy picture to rich text box
    ''' </summary>
    Public Sub RtfCopyPictureToRichTextBox(ByVal PictureBox1 As PictureBox, _
                                            ByVal RichTextBox1 As RichTextBox, _
                                            Optional ByVal UseClipboardToInsertImagesFlag As Boolean = False)
        ' Initialised before Try, so the restore after End Try sees False if reading ReadOnly
        ' fails.
        Dim ReadOnlyFlag As Boolean = False
        Try

            'must set to false
            ReadOnlyFlag = RichTextBox1.ReadOnly
            ' ReadOnly is lifted for the insert. It is put back after End Try, so it is restored
            ' even when the insert throws.
            If ReadOnlyFlag Then
                RichTextBox1.ReadOnly = False
            End If

            If Not UseClipboardToInsertImagesFlag Then
                'this method can insert images
                Call RtfImageInsert(RichTextBox1, PictureBox1.Image)
            Else
                'little trick to save other formats in the clipboard
                Dim ido As IDataObject = Clipboard.GetDataObject()
                ' Every format entry is captured for restoring once the picture has been
                ' pasted.
                Dim allf As String() = ido.GetFormats()
                Dim curf As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
                Dim s As String
                For Each s In allf
                    curf.Add(s, ido.GetData(s))
                Next

                'set picture box image in clipboard
                ClipboardImageSetFromPictureBox(PictureBox1)

                'paste into rich text box
                Call RtfPastePictureFromClipboard(RichTextBox1)

                'restore other formats (in the right order)
                Dim newdo As DataObject = New DataObject()
                Dim pair As KeyValuePair(Of String, Object)
                For Each pair In curf
                    newdo.SetData(pair.Key, pair.Value)
                Next
                ' Replaces the picture placed on the clipboard with the captured entries. If none
                ' were captured, an empty data object is set.
                Clipboard.SetDataObject(newdo)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        'set back to original value
        If ReadOnlyFlag Then
            RichTextBox1.ReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' set text box font
    ''' </summary>
    Public Sub RtfSetFont(ByVal RichTextBox1 As RichTextBox, _
                           ByRef FontName As String, _
                           ByVal FontSize As Single, _
                           ByVal FontBoldFlag As Boolean, _
                           ByVal FontItalicFlag As Boolean)
        Try
            Dim FStyle As FontStyle = FontStyle.Regular
            If FontBoldFlag Then FStyle = FStyle Or FontStyle.Bold
            ' Style flags combine; both flags give Bold Or Italic.
            If FontItalicFlag Then FStyle = FStyle Or FontStyle.Italic
            RichTextBox1.Font = New Drawing.Font(FontName, FontSize, FStyle)
        Catch ex As Exception
            Dim MoreInfo As String = "Name = " & FontName & vbCrLf & _
                "Size = " & FontSize & vbCrLf & _
                "Bold = " & FontBoldFlag & vbCrLf & _
                "Italic = " & FontItalicFlag
            ' The font arguments are added to the report, since a bad name or size is the likely
            ' cause.
            ExceptionMessage(ex, MoreInfo)
        End Try
    End Sub

    ''' <summary>
    ''' set rich text font size
    ''' </summary>
    Public Sub RtfFontSizeSet(ByVal RichTextBox1 As RichTextBox, _
                           ByVal FontSize As Single)
        Try
            With RichTextBox1
                ' Changes only the control-wide size, keeping name and style; per-range
                ' SelectionFont formatting is not touched.
                .Font = New Drawing.Font(.Font.Name, FontSize, .Font.Style)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' clear text box tab stops
    ''' </summary>
    Public Sub RtfTabStopsClear(ByVal RichTextBox1 As RichTextBox)
        Const EM_SETTABSTOPS As Int32 = 203
        ' A zero count with no array sets the control's default tab stops.
        Dim Rval As Int32 = NativeMethods.SendMessageByVal(RichTextBox1.Handle, EM_SETTABSTOPS, 0, 0)
    End Sub
    ''' <summary>
    ''' set tab stops every n characters
    ''' </summary>
    Public Sub RtfTabStopsSet(ByVal RichTextBox1 As RichTextBox, ByVal NumCharsBetweenStops As Int32)
        Try
            Const EM_SETTABSTOPS As Int32 = 203
            Dim TabStopArray() As Int32 = New Int32() {1}
            ' Tab stops are given in dialog units, with four units per average character width.
            ' Example: 8 characters gives 32. A single stop is repeated across the line at that
            ' spacing.
            TabStopArray(0) = NumCharsBetweenStops * 4
            Dim Rval As Int32 = NativeMethods.SendMessageByRef(RichTextBox1.Handle, EM_SETTABSTOPS, 1, TabStopArray(0))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' scroll up 
    ''' </summary>
    Public Sub RtfMaximizeVisibleLines(ByVal RichTextBox1 As RichTextBox)
        Const WM_USER As Int32 = 1024
        Const EM_LINEINDEX As Int32 = 187
        Try
            With RichTextBox1
                ' Scrolls to the end, then back to the original top line. That line returns to the
                ' top with as little empty space below the text as scrolling allows.
                .SuspendLayout()
                'get first visible line in control
                Dim FirstVisibleLine As Int32 = RtfGetTopLine(RichTextBox1)
                'scroll to bottom
                .SelectionStart = 0
                .ScrollToCaret()
                .SelectionStart = .TextLength
                .ScrollToCaret()
                'get top line at bottom
                Dim RtfTopLineAtBottom As Int32 = RtfGetTopLine(RichTextBox1)
                'at end, keep going back until the top line at end is higher in 
                'the control that then was at the top
                If FirstVisibleLine < RtfTopLineAtBottom Then
                    Dim linenumber As Int32 = FirstVisibleLine
                    ' Converts the line number into the character index needed for SelectionStart.
                    Dim charnumber As Int32 = NativeMethods.SendMessageByVal(.Handle, EM_LINEINDEX, linenumber, 0)
                    .SelectionStart = charnumber
                    .ScrollToCaret()
                End If
                .ResumeLayout()
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' change text box font
    ''' </summary>
    Public Sub RtfFontChange(ByVal RichTextBox1 As RichTextBox, _
                            ByVal FontName As String, _
                            ByVal FontSize As Single)
        Try
            With RichTextBox1
                ' The selection is saved, the font is applied to the whole text, and the selection
                ' is then restored. Style and unit come from the font of the whole-text selection,
                ' or from the control font when the text mixes fonts.
                Dim startIdx As Int32 = .SelectionStart
                Dim selLen As Int32 = .SelectionLength
                .SelectionStart = 0
                .SelectionLength = .TextLength
                Dim baseFont As Drawing.Font = If(.SelectionFont, .Font)
                .SelectionFont = New Drawing.Font(FontName, FontSize, baseFont.Style, baseFont.Unit)
                .SelectionStart = startIdx
                .SelectionLength = selLen
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' return text box text with crlf fix (needed when displaying text box data in a rich text box)
    ''' </summary>
    Public Function RtfTextWithCrlfFix(ByVal RichTextBox1 As RichTextBox) As String
        ' The two steps are ordered: CRLF is first collapsed to LF so existing pairs are not
        ' doubled, then every LF becomes CRLF. Example: "a" CRLF "b" LF "c" gives CRLF after both
        ' "a" and "b". A lone CR is left as is.
        Return RichTextBox1.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
    End Function

    ''' <summary>
    ''' return selected text box text with crlf fix (needed when displaying text box data in a rich text box)
    ''' </summary>
    Public Function RtfSelectedTextWithCrlfFix(ByVal RichTextBox1 As RichTextBox) As String
        Return RichTextBox1.SelectedText.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
    End Function

    ''' <summary>
    ''' clear text box and allow undo
    ''' </summary>
    Public Sub RtfClearAllowUndo(ByVal RichTextBox1 As RichTextBox)
        Try
            With RichTextBox1
                ' Replacing the whole selection, rather than clearing the control, is how this
                ' clear stays undoable.
                .SelectionStart = 0
                .SelectionLength = .Text.Length
                .SelectedText = ""
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' clear undo list (forces reset of can undo and can redo)
    ''' </summary>
    Public Sub RtfClearUndoList(ByVal RichTextBox1 As RichTextBox)
        Try
            ' Calls ClearUndo, repeating while the reported undo action name is "Unknown".
            Do
                RichTextBox1.ClearUndo()
            Loop While RichTextBox1.UndoActionName.Equals("Unknown")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' undo
    ''' </summary>
    Public Sub RtfUndo(ByVal RichTextBox1 As RichTextBox)
        If RichTextBox1.CanUndo Then
            RichTextBox1.Undo()
        End If
    End Sub

    ''' <summary>
    ''' redo
    ''' </summary>
    Public Sub RtfRedo(ByVal RichTextBox1 As RichTextBox)
        If RichTextBox1.CanRedo Then
            RichTextBox1.Redo()
        End If
    End Sub

    ''' <summary>
    ''' highlight text
    ''' </summary>
    Public Sub RtfHighlight(ByVal RichTextBox1 As RichTextBox, _
                             ByVal NormalForeColor As Color, _
                             ByVal SelectionForeColor As Color, _
                             ByVal SelStart As Int32, _
                             ByVal SelLength As Int32, _
                             ByVal OptionMask As Int16)
        'bit map
        '1     Apply NormalBackColor to all text
        Try
            With RichTextBox1
                ' Bit 1 first paints the background of all text with NormalForeColor, removing
                ' earlier highlights.
                If (OptionMask And 1) <> 0 Then
                    'set background color back to normal
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    .SelectionBackColor = NormalForeColor
                End If

                'highlight selection area
                .SelectionStart = SelStart
                .SelectionLength = SelLength
                ' SelectionForeColor is applied as the background color of the range.
                .SelectionBackColor = SelectionForeColor

                'clear selection
                .SelectionStart = SelStart + SelLength
                .SelectionLength = 0
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' set the wordwrap mode
    ''' </summary>
    Public Sub RtfWordwrapSet(ByVal RichTextBox1 As RichTextBox, _
                          ByVal WordWrapFlag As Boolean)
        'wrap long lines
        RichTextBox1.WordWrap = WordWrapFlag
    End Sub

    ''' <summary>
    ''' set caret to start of RtfLine
    ''' </summary>
    Public Sub RtfSetCaretToStartOfLine(ByVal RichTextBox1 As RichTextBox, ByVal RtfLine As Int32)
        With RichTextBox1
            ' Line numbers are zero-based. There is no Try here, so errors reach the caller.
            Dim caretIdx As Int32 = .GetFirstCharIndexFromLine(RtfLine)
            .SelectionStart = caretIdx
            .SelectionLength = 0
        End With
    End Sub

    ''' <summary>
    ''' Declarations for this module. Only integer wParam and lParam values are passed, so the ANSI
    ''' entry point converts no strings.
    ''' </summary>
    Friend NotInheritable Class NativeMethods
        Private Sub New()
        End Sub

        <DllImport("user32.dll", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
        Friend Shared Function SendMessageByVal(ByVal hWnd As IntPtr, _
                                                 ByVal wMsg As Integer, _
                                                 ByVal wParam As Integer, _
                                                 ByVal lParam As Integer) As Integer
        End Function

        ''' <summary>
        ''' Passes the address of lParam; EM_SETTABSTOPS reads its stop array there.
        ''' </summary>
        <DllImport("user32.dll", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
        Friend Shared Function SendMessageByRef(ByVal hWnd As IntPtr, _
                                                 ByVal wMsg As Integer, _
                                                 ByVal wParam As Integer, _
                                                 ByRef lParam As Integer) As Integer
        End Function
    End Class
End Module
