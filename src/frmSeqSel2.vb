Option Strict Off
Option Explicit On
''' <summary>
''' Browses one sequence database at a time. Before showing it, the caller sets OptionMask and the
''' matching PassedForm* reference, plus ParentIndex, MinLevelIndex, MaxLevelIndex and SeqDb. The
''' passed form is used without a null check.
''' </summary>
Friend Class frmSeqSel2
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the calling form; see Me_Load.
    ''' </summary>
    Public OptionMask As Short
    '
    Public ParentIndex As Integer '   Index of calling form.
    Public PassedFormDanceEdit As frmDanceEdit
    Public PassedFormSeqPrint As frmSeqPrint
    Public PassedFormDateEditItem As frmDateEditItem
    '
    Public MinLevelIndex As Integer ' Level index of minimum level
    ''' <summary>
    ''' Both level indexes are 1-based (combo item + 1), and the combo handlers keep Min &lt;= Max.
    ''' </summary>
    Public MaxLevelIndex As Integer '   ... maximum level
    Public SeqDb As String '  Database
    '
    Private Const REG_FONT_NAME As String = "SeqSel2FontName"
    Private Const REG_FONT_SIZE As String = "SeqSel2FontSize"
    Private Const REG_DISPLAY_DATES_FLAG As String = "SeqSel2DisplayDatesFlag"
    '
    Dim LocalSeqDatabase As New clsSeqDatabase
    '
    Private Enum EnumCallingFormId
        NotSpecified
        DanceEdit
        SeqPrint
        DateEditItem
    End Enum
    '
    Private CallingFormId As EnumCallingFormId = EnumCallingFormId.NotSpecified
    '
    Dim FormLoadIpFlag As Boolean = True
    '
    Dim ThisFormFtt As Boolean = True
    '
    Dim FrameTitle As String
    Dim FrameNumber As String
    '
    Dim ScaleWidth As Integer
    '
    Dim DatesUpdatedFlag As Boolean
    ''' <summary>
    ''' Read from the registry on load and written back on close.
    ''' </summary>
    Dim DisplayDatesFlag As Boolean
    '
    Dim CurSeqDatabaseName As String  '   Current database
    ''' <summary>
    ''' Navigation and the index prompts keep it between SeqFirstRec.StartSeqIndex and EndSeqIndex.
    ''' </summary>
    Dim CurSeqIndex As Integer '  Index number in current database
    ''' <summary>
    ''' Replaced by UpdateDatabase on each database change.
    ''' </summary>
    Dim SeqFirstRec As DatabaseCsdsX.SeqFirstRecord = Nothing
    ''' <summary>
    ''' True only while the open database holds at least one sequence.
    ''' </summary>
    Dim HasSequencesFlag As Boolean
    '
    Dim MeFontName As String
    Dim MeFontSize As Single
    '
    Dim MouseDownX As Single
    Dim MouseDownY As Single
    '
    Dim DateGridInfo As clsGridDataInformation
    Dim DateGridDataTable As DataTable
    '
    Private Property I As Object

    Private Sub chkPrintList_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPrintList.CheckStateChanged
        SeqsInPrintListUpdate(CurSeqDatabaseName, CurSeqIndex, CheckBoxIsChecked(Me.chkPrintList))
    End Sub

    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        ' Passes "-" instead of explicit first and last indexes, and it is written to the list as
        ' is.
        AddRangeStr("-")
    End Sub

    Private Sub cmdAddCurSeq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddCurSeq.Click
        AddRangeStr(CurSeqIndex.ToString)
    End Sub

    ''' <summary>
    ''' Reads the list from whichever form opened this one, adds RangeStrToAdd under
    ''' CurSeqDatabaseName and writes the rebuilt list back. An exception before the final write
    ''' leaves the caller's list as it was.
    ''' </summary>
    Private Sub AddRangeStr(ByVal RangeStrToAdd As String)
        '  RangeStrToAdd is a string such as 44-54, -, or just a number (such as 3 or 5).
        '  If all goes well, other sequence numbers in CurSeqDatabaseName are combined if possible, and
        '  we also add in the RangeStr.
        Try

            Dim OneLine As String = String.Empty '  Want to read in data one line at a time
            Dim ListString As String = String.Empty
            Dim FirstCharIndex As Integer
            Dim LeftIx, RightIx As Integer
            ' With CallingFormId NotSpecified, ListString stays empty and the rebuilt list is not
            ' written anywhere.
            Select Case CallingFormId
                Case EnumCallingFormId.DanceEdit
                    ListString = PassedFormDanceEdit.txtSequenceList(ParentIndex).Text.TrimEnd
                Case EnumCallingFormId.SeqPrint
                    ListString = PassedFormSeqPrint.txtPrintList.Text.TrimEnd
                Case EnumCallingFormId.DateEditItem
                    ListString = PassedFormDateEditItem.RichTextBox1.Text.TrimEnd
            End Select
            Dim dblStringArrayCapacity As Integer = 40
            Dim strListArray(dblStringArrayCapacity) As String '  Array to hold all the lines in ListString
            Dim dblStringArraySize As Integer = 0 '  Will eventually contain how many things are in strListArray now
            '
            '       Create a strListArray with one item per line:
            Dim intPos As Integer = 1
            Dim intLeftPos As Integer
            Dim blnNotEmpty As Boolean
            Dim blnShouldContinue As Boolean = True
            ' Splits ListString on CRLF into strListArray, which is 1-based with slot 0 unused.
            ' Blank and all-blank lines are dropped, so "AB", CRLF, CRLF, "CD" gives the items
            ' "AB" and "CD".
            Do While blnShouldContinue
                blnNotEmpty = False
                intLeftPos = InStr(intPos, ListString, vbCrLf)
                If intLeftPos <= 0 Then
                    blnShouldContinue = False
                    If intPos <= ListString.Length Then
                        OneLine = Mid(ListString, intPos, ListString.Length - intPos + 1)
                        blnNotEmpty = True
                    End If
                ElseIf intLeftPos = 1 Then
                    intPos = intLeftPos + 2
                Else
                    ' intLeftPos now points at the LF, so the length below leaves out both break
                    ' characters. For "AB" CRLF "CD": CRLF at 3, LF at 4, length 4-1+1-2 = 2 gives
                    ' "AB", and scanning resumes at 5.
                    intLeftPos = intLeftPos + 1
                    OneLine = Mid(ListString, intPos, intLeftPos - intPos + 1 - 2)
                    blnNotEmpty = True
                    intPos = intLeftPos + 1
                    If intPos > ListString.Length Then
                        blnShouldContinue = False
                    End If
                End If
                If blnNotEmpty Then
                    OneLine = OneLine.TrimEnd
                    If OneLine.Length > 0 Then
                        dblStringArraySize = dblStringArraySize + 1
                        ' Capacity grows in steps of 40. Slot 0 is unused and the array holds
                        ' capacity+1 elements, so index dblStringArraySize is in range after this
                        ' check.
                        If dblStringArraySize > dblStringArrayCapacity Then
                            dblStringArrayCapacity = dblStringArrayCapacity + 40
                            ReDim Preserve strListArray(dblStringArrayCapacity)
                        End If
                        strListArray(dblStringArraySize) = OneLine
                    End If
                End If
            Loop
            Dim blnIsEmpty As Boolean = (dblStringArraySize <= 0) '  Is list empty?
            '       Find the last database name:
            Dim LastSeqDatabase As String = ""
            LeftIx = 0
            ' A line whose first text character is in column 1 is treated as a database name, and
            ' an indented one as sequence numbers. A database name equal, ignoring case, to the
            ' last name seen is removed, so repeated headers for the same database collapse into
            ' one block.
            Do While LeftIx < dblStringArraySize
                LeftIx = LeftIx + 1
                FirstCharIndex = FirstTextChar(strListArray(LeftIx))
                If FirstCharIndex = 1 Then
                    If strListArray(LeftIx).ToUpper <> LastSeqDatabase Then
                        LastSeqDatabase = strListArray(LeftIx).ToUpper
                    Else
                        For RightIx = LeftIx To dblStringArraySize - 1
                            strListArray(RightIx) = strListArray(RightIx + 1)
                        Next
                        dblStringArraySize = dblStringArraySize - 1
                        ' Step back so the line shifted into this slot is examined as well.
                        LeftIx = LeftIx - 1
                    End If
                ElseIf FirstCharIndex > 1 Then
                    ' Commas and blanks are both accepted as separators. They are rewritten as
                    ' commas behind a three-space indent so later merging sees one form.
                    Dim TempString As String = RemoveCharX.RemoveExtraSpaces(strListArray(LeftIx).Trim.Replace(",", " "), 0)
                    strListArray(LeftIx) = "   " + TempString.Replace(" ", ",")
                End If
            Loop
            '       Add the current database name, if needed:
            If (CurSeqDatabaseName.ToUpper) <> LastSeqDatabase Then
                dblStringArraySize = dblStringArraySize + 1
                If dblStringArraySize > dblStringArrayCapacity Then
                    dblStringArrayCapacity = dblStringArrayCapacity + 40
                    ReDim Preserve strListArray(dblStringArrayCapacity)
                End If
                strListArray(dblStringArraySize) = CurSeqDatabaseName
            End If
            '       Add the new sequence(s) near the end:
            dblStringArraySize = dblStringArraySize + 1
            If dblStringArraySize > dblStringArrayCapacity Then
                dblStringArrayCapacity = dblStringArrayCapacity + 40
                ReDim Preserve strListArray(dblStringArrayCapacity)
            End If
            ' The new entry always goes last, under the current database's header. An empty list
            ' becomes just that header and this entry.
            strListArray(dblStringArraySize) = "   " + RangeStrToAdd
            '       Combine sequences if possible:
            LeftIx = 1
            Do While LeftIx < dblStringArraySize - 1
                LeftIx = LeftIx + 1
                If FirstTextChar(strListArray(LeftIx)) > 1 Then
                    If FirstTextChar(strListArray(LeftIx + 1)) > 1 Then
                        Dim LenL As Integer = strListArray(LeftIx).Trim.Length
                        Dim LenR As Integer = strListArray(LeftIx + 1).Trim.Length
                        If LenL + LenR < 60 Then
                            strListArray(LeftIx) = strListArray(LeftIx) + "," + strListArray(LeftIx + 1).Trim
                            For RightIx = LeftIx + 1 To dblStringArraySize - 1
                                strListArray(RightIx) = strListArray(RightIx + 1)
                            Next
                            dblStringArraySize = dblStringArraySize - 1
                            LeftIx = LeftIx - 1
                        End If
                    End If
                End If
            Loop
            '       Generate the new version:
            Dim newlist As String = ""
            For LeftIx = 1 To dblStringArraySize
                ' Joining a line that already ends in a comma yields ",,", and this collapses that
                ' pair.
                strListArray(LeftIx) = strListArray(LeftIx).Replace(",,", ",")
                newlist = newlist + strListArray(LeftIx)
                If LeftIx < dblStringArraySize Then
                    ' No CRLF after the last line, matching the TrimEnd done when the list was
                    ' read.
                    newlist = newlist + vbCrLf
                End If
            Next LeftIx
            '       Replace the data:
            Select Case CallingFormId
                Case EnumCallingFormId.DanceEdit
                    With PassedFormDanceEdit
                        .txtSequenceList(ParentIndex).Text = newlist
                        ' Only when the frame's list had no lines before this add does the frame
                        ' take the database's background colour, with black replaced by white.
                        If blnIsEmpty Then
                            Dim TempColor As Color = SeqFirstRec.CfsBackgroundColor
                            If TempColor = Color.Black Then
                                TempColor = Color.White
                            End If
                            .UpdateBgColor(ParentIndex, TempColor)
                        End If
                    End With
                Case EnumCallingFormId.SeqPrint
                    With PassedFormSeqPrint
                        .txtPrintList.Text = newlist
                        .RefreshPrintList(1)
                    End With
                Case EnumCallingFormId.DateEditItem
                    PassedFormDateEditItem.RichTextBox1.Text = newlist
            End Select
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub cmdAddRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddRange.Click
        Dim LeftIndex As Integer
        Dim RightIndex As Integer
        Dim TitleStr As String = String.Empty
        Try
            LeftIndex = SeqFirstRec.StartSeqIndex
            RightIndex = SeqFirstRec.EndSeqIndex
            If CallingFormId = EnumCallingFormId.DanceEdit Then
                With PassedFormDanceEdit
                    TitleStr = .lblFrameTitle(ParentIndex).Text + " - " + .txtFrameTitle(ParentIndex).Text + " - Add Range"
                End With
            Else
                TitleStr = "Sequence Print List - Add Range"
            End If
            Dim blnOk As Boolean
            Dim BodyString As String = "Sequence database " + CurSeqDatabaseName
            ' Both bounds start as the database's full index span. On OK the range is added as
            ' LeftIndex-RightIndex, e.g. "44-54".
            SpecifyRange(Me, TitleStr, BodyString, LeftIndex, RightIndex, SeqFirstRec.StartSeqIndex, SeqFirstRec.EndSeqIndex, CurSeqIndex, blnOk, 1)
            If blnOk Then
                AddRangeStr(LeftIndex & "-" & RightIndex)
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub cmdClearFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearFrame.Click
        Try
            ' Frames exist only for the dance editor, so other callers return here.
            If CallingFormId <> EnumCallingFormId.DanceEdit Then
                Exit Sub
            End If
            Dim MsgString As String = txtFrameTitle.Text.Trim + vbCrLf + vbCrLf + _
                    "Clear frame F" + CStr(ParentIndex + 1) + "?"
            ' DefaultButton2 makes Cancel the default, so Enter does not clear the frame.
            Dim Msg2Result As MsgBoxResult = MyMsgBox2(MsgString, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or _
             MsgBoxStyle.DefaultButton2, "Confirm Clear", MyMsgBox2X.MMB2.MICROPHONE, 2, 0, 0, "", "", "") '   Give a chance to cancel
            If Msg2Result = MsgBoxResult.Ok Then
                With PassedFormDanceEdit
                    .txtFrameTitle(ParentIndex).Text = ""
                    .txtSequenceList(ParentIndex).Text = ""
                End With
                txtFrameTitle.Text = ""
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdEditFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditFrame.Click
        '
        '   Edit PassedFormDanceEdit.txtSequenceList(ParentIndex)
        '
        Try
            If CallingFormId <> EnumCallingFormId.DanceEdit Then
                Exit Sub
            End If
            Dim TitleString As String
            Dim Unused As Boolean
            With PassedFormDanceEdit
                TitleString = .lblFrameTitle(ParentIndex).Text + " - " + .txtFrameTitle(ParentIndex).Text
                BigEditTextBox(TitleString, .txtSequenceList(ParentIndex), BigEditX.EnumBigEditIconIndex.PENCIL, Unused, 0, "")
            End With
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub cmdFindRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindRecord.Click
        Dim OkPressed As Boolean
        Try
            Dim Index As Integer
            Index = CurSeqIndex
            AskInt32("Change sequence index", _
                        "Enter " + CurSeqDatabaseName + " sequence index:", _
                        Index, OkPressed, SeqFirstRec.StartSeqIndex, SeqFirstRec.EndSeqIndex, 6, AskIntNewX.Ask2IconIndex.NONE)
            If OkPressed Then
                CurSeqIndex = Index
                MeUpdateButtons()
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub cmdRemoveCurSeq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveCurSeq.Click
        '   Remove sequence CurSeqDatabaseName, CurSeqIndex from the calling form's list.
        Try
            Dim TitleStr As String = String.Empty
            Dim ListStr As String = String.Empty
            Select Case CallingFormId
                Case EnumCallingFormId.DanceEdit
                    With PassedFormDanceEdit
                        TitleStr = .lblFrameTitle(ParentIndex).Text
                        ListStr = .txtSequenceList(ParentIndex).Text.TrimEnd
                    End With
                Case EnumCallingFormId.SeqPrint
                    TitleStr = "Sequence Print List"
                    ListStr = PassedFormSeqPrint.txtPrintList.Text.TrimEnd
                Case EnumCallingFormId.DateEditItem
                    TitleStr = "Used Sequences"
                    ListStr = PassedFormDateEditItem.RichTextBox1.Text.TrimEnd
            End Select
            Dim PrintList As New clsPrintList
            Dim ParseResult As Boolean
            ' The list is parsed into a clsPrintList. If it does not parse, or the sequence is not
            ' in it, the caller's text is left untouched.
            PrintList.AddFromStr(ListStr, ParseResult, TitleStr, 1)
            If ParseResult Then
                If PrintList.ItemIsInList(CurSeqDatabaseName, CurSeqIndex) Then
                    Dim RemoveResult As Boolean
                    PrintList.RemoveRange(CurSeqDatabaseName, CurSeqIndex, CurSeqIndex, RemoveResult, 1)
                    If RemoveResult Then
                        Dim dblLinesInString As Integer
                        ' On success the caller's text is replaced by the list's own string form
                        ' rather than edited in place.
                        PrintList.GetAllDataInStringFormat(ListStr, dblLinesInString) ' Get all data
                        Select Case CallingFormId
                            Case EnumCallingFormId.DanceEdit
                                PassedFormDanceEdit.txtSequenceList(ParentIndex).Text = ListStr
                            Case EnumCallingFormId.SeqPrint
                                With PassedFormSeqPrint
                                    .txtPrintList.Text = ListStr
                                    .RefreshPrintList(1)
                                End With
                            Case EnumCallingFormId.DateEditItem
                                PassedFormDateEditItem.RichTextBox1.Text = ListStr
                        End Select
                    End If
                End If
            End If
            PrintList = Nothing
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub cmdSeqFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSeqFilter.Click
        If CallingFormId <> EnumCallingFormId.DanceEdit Then
            Exit Sub
        End If
        PassedFormDanceEdit.MeSeqFilter(ParentIndex)
    End Sub

    Private Sub comboFrame_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboFrame.SelectedIndexChanged
        MeComboIndexChange()
    End Sub

    Private Sub MeComboIndexChange()
        '   
        '   Change selected combo index:
        '
        Try
            If CallingFormId <> EnumCallingFormId.DanceEdit Then
                Exit Sub
            End If
            ' Item data is the 0-based frame index.
            ParentIndex = ComboBoxGetSelectedItemId(comboFrame)
            With PassedFormDanceEdit
                .ChangeAfterFrameIndex(ParentIndex)
                ' Clears the highlight from all frame headers, then marks only the selected
                ' frame's title and list labels.
                UnhighlightAll()
                With .lblFrameTitle(ParentIndex)
                    .ForeColor = System.Drawing.SystemColors.ActiveCaptionText
                    .BackColor = System.Drawing.SystemColors.ActiveCaption
                End With
                With .lblSequenceList(ParentIndex)
                    .ForeColor = System.Drawing.SystemColors.ActiveCaptionText
                    .BackColor = System.Drawing.SystemColors.ActiveCaption
                End With
                .Refresh()
            End With
            SetFormCaption()
            If (ActiveControl Is txtFrameTitle) Then
                TextBoxHighlight(txtFrameTitle)
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub comboMaxLevel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMaxLevel.SelectedIndexChanged
        '
        '   Handle a new value for MaxLevelIndex:
        '
        Try
            ' Combo items are 0-based and level indexes 1-based, so item 0 is level 1.
            MaxLevelIndex = comboMaxLevel.SelectedIndex + 1
            If MaxLevelIndex < MinLevelIndex Then
                '   Have to decrease min and highlight both:
                MinLevelIndex = MaxLevelIndex
                Dim LocalIndex As Integer
                LocalIndex = MinLevelIndex - 1 '  Item in combobox, NOT index
                If LocalIndex > 0 Then
                    ' If the item just before the target differs from it only by a trailing "V",
                    ' such as "X" before "XV", min selects the shorter item instead.
                    If ComboBoxGetItemText(comboMaxLevel, LocalIndex - 1).Trim + "V" = ComboBoxGetItemText(comboMaxLevel, LocalIndex).Trim Then
                        LocalIndex = LocalIndex - 1
                    End If
                End If
                ' When the index actually changes, setting SelectedIndex re-enters
                ' comboMinLevel_SelectedIndexChanged. That handler resets MinLevelIndex from the
                ' chosen item and refreshes, and this handler then refreshes again.
                comboMinLevel.SelectedIndex = LocalIndex
            End If
            ' Skipped while Load is in progress, because Me_Load fills the database combo itself.
            If Not FormLoadIpFlag Then
                AfterSortByChanged()
            End If
            MeAfterLevelChange()
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub comboMinLevel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMinLevel.SelectedIndexChanged
        '
        '   Handle a new value for MinLevelIndex:
        '
        Try
            MinLevelIndex = comboMinLevel.SelectedIndex + 1
            If MinLevelIndex > MaxLevelIndex Then
                '   Have to increase max and highlight both:
                MaxLevelIndex = MinLevelIndex
                Dim LocalIndex As Integer
                LocalIndex = MaxLevelIndex - 1 '  Item in combobox, NOT index
                If LocalIndex + 1 < comboMaxLevel.Items.Count Then
                    ' Mirror of the max handler: if the next item is this one plus "V", max moves
                    ' up to it. The LocalIndex+1 < Count test keeps the lookahead inside the list.
                    If ComboBoxGetItemText(comboMaxLevel, LocalIndex).Trim + "V" = _
                       ComboBoxGetItemText(comboMaxLevel, LocalIndex + 1).Trim Then
                        LocalIndex = LocalIndex + 1
                    End If
                End If
                comboMaxLevel.SelectedIndex = LocalIndex
            End If
            If Not FormLoadIpFlag Then
                AfterSortByChanged()
            End If
            MeAfterLevelChange()
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub comboSortBy_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboSortBy.SelectedIndexChanged
        ''
        ''  Rewrite the list
        ''
        AfterSortByChanged()
    End Sub

    Private Sub AfterSortByChanged()
        '   User wants to change the sorting.
        Dim IndexFound As Boolean
        Try
            MousePush(Me, True)
            ' Reselecting the database below can fire comboDatabase_SelectedIndexChanged, whose
            ' UpdateDatabase moves CurSeqIndex to the last sequence. The saved index is restored
            ' only if the same database is still listed.
            Dim IndexBu As Integer = CurSeqIndex
            SeqDatabaseList.UpdateSortOrderFromComboBox(comboSortBy)
            ' Rebuilt for the current level range, so the current database may no longer be in the
            ' list.
            SeqDatabaseList.FillComboBoxWithLevelRange(comboDatabase, MinLevelIndex, MaxLevelIndex, 1)
            ComboBoxSetListIndexByItem(comboDatabase, CurSeqDatabaseName, IndexFound, 8)
            If IndexFound Then
                CurSeqIndex = IndexBu
            End If
            MeUpdateButtons()
            MousePop(Me)
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    '
    Private Enum IM
        EDIT_GRAPHICS
        EDIT_TEXT
        SHOW_PROGRESSION
        PRINT
        DEFINITIONS
        PROPERTIES
        TEXT_COLORS
        FONT
        EDIT_DATE
        PROBLEM
        EDIT_PROPERTIES
        '
        dimension
    End Enum
    '
    Private Enum INN
        NAV_FIRST
        NAV_PREVIOUS
        NAV_NEXT
        NAV_LAST
        '
        dimension
    End Enum
    '
    Private TB(IM.dimension) As Integer
    Private TN(INN.dimension) As Integer

    Private Sub mnuEditGraphics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditGraphics.Click
        MeEditGraphics()
    End Sub

    Private Sub mnuEditText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditText.Click
        MeEditText()
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        If ThisFormFtt Then
            ' Focus goes to the database combo on the first activation only.
            ThisFormFtt = False
            SetFocusTo(comboDatabase)
        End If
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case eventArgs.KeyCode
                Case System.Windows.Forms.Keys.A
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        ' Same action as cmdAddCurSeq.
                        AddRangeStr(CurSeqIndex.ToString)
                    End If
                Case System.Windows.Forms.Keys.E
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MeEditText()
                    End If
                Case System.Windows.Forms.Keys.G
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MeEditGraphics()
                    End If
                Case System.Windows.Forms.Keys.P
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MeProblem()
                    End If
                Case System.Windows.Forms.Keys.Q
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        Me.Close()
                    End If
                Case System.Windows.Forms.Keys.F1 To System.Windows.Forms.Keys.F10
                    If Not eventArgs.Control Then
                        If Not eventArgs.Alt Then
                            If CallingFormId = EnumCallingFormId.DanceEdit Then
                                ' F1 to F10 select frame indexes 0 to 9, so frames F11 to F20 in
                                ' comboFrame have no key. This applies only when opened from the
                                ' dance editor; otherwise the key is not handled.
                                ParentIndex = CInt(eventArgs.KeyCode) - System.Windows.Forms.Keys.F1
                                ComboBoxSetListIndexByItemData(comboFrame, ParentIndex, 0)
                                PassedFormDanceEdit.ChangeAfterFrameIndex(ParentIndex)
                                eventArgs.Handled = True
                            End If
                        End If
                    End If
                Case System.Windows.Forms.Keys.F11
                    ' F11 and F12 are consumed in every mode, even at the first or last sequence
                    ' where navigation does nothing.
                    eventArgs.Handled = True
                    If eventArgs.Control Then
                        NavigateToFirst()
                    Else
                        NavigateToPrev()
                    End If
                Case System.Windows.Forms.Keys.F12
                    eventArgs.Handled = True
                    If eventArgs.Control Then
                        NavigateToLast()
                    Else
                        NavigateToNext()
                    End If
            End Select
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub Me_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Integer
        Dim IxResult As Boolean
        Dim NewIndex As Integer
        Try
            KeyAscii = Asc(eventArgs.KeyChar)
            Select Case KeyAscii
                ' Keys.Escape and Keys.D0 to D9 have the same values as the character codes for
                ' Esc and the digits, so they can be compared with KeyAscii.
                Case System.Windows.Forms.Keys.Escape
                    eventArgs.Handled = True
                    Me.Close()
                Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D9
                    ' A digit typed anywhere except the frame title opens the index prompt
                    ' pre-filled with that digit; for "7", NewIndex starts as 7. KeyPreview is on,
                    ' so this also catches digits typed in the combo boxes.
                    If ActiveControl IsNot txtFrameTitle Then
                        eventArgs.Handled = True
                        NewIndex = KeyAscii - System.Windows.Forms.Keys.D0
                        AskInt32("Change sequence index", _
                                    "Enter " + CurSeqDatabaseName + " sequence index:", _
                                    NewIndex, IxResult, SeqFirstRec.StartSeqIndex, SeqFirstRec.EndSeqIndex, 14, AskIntNewX.Ask2IconIndex.NONE)
                        If IxResult Then
                            CurSeqIndex = NewIndex
                            MeUpdateButtons()
                        End If
                    End If
            End Select
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim IndexFound As Boolean
        Try
            ThisFormFtt = True
            FormLoadIpFlag = True
            ' Bits 1, 2 and 4 pick the calling form and are tested in that order, so the lowest
            ' set bit wins. With none set, CallingFormId stays NotSpecified.
            If (OptionMask And 1) <> 0 Then
                CallingFormId = EnumCallingFormId.DanceEdit
            ElseIf (OptionMask And 2) <> 0 Then
                CallingFormId = EnumCallingFormId.SeqPrint
            ElseIf (OptionMask And 4) <> 0 Then
                CallingFormId = EnumCallingFormId.DateEditItem
            End If
            Select Case CallingFormId
                Case EnumCallingFormId.DanceEdit
                    FormSetIcon(Me, 0)
                Case EnumCallingFormId.SeqPrint
                    FormSetIcon(Me, 2)
                Case EnumCallingFormId.DateEditItem
                    FormSetIcon(Me, 2)
            End Select
            ButtonSetPicture(Me.cmdFindRecord, 24, 0)
            ButtonSetPicture(Me.cmdEditFrame, 8, 0)
            ButtonSetPicture(Me.cmdClearFrame, 32, 0)
            ButtonSetPicture(Me.cmdClose, 117, 0)
            ButtonSetPicture(Me.cmdAddCurSeq, 67, 0)
            ButtonSetPicture(Me.cmdAddRange, 144, 0)
            ButtonSetPicture(Me.cmdAddAll, 145, 0)
            ButtonSetPicture(Me.cmdRemoveCurSeq, 98, 0)
            ButtonSetPicture(Me.cmdSeqFilter, 72, 0)
            lblIndexRange.Text = ""
            RichTextBox1.Text = ""
            lblDateStr.Text = ""
            lblParse.Text = ""
            txtFrameTitle.Text = ""
            lblSeqId.Text = ""
            lblDifficulty.Text = ""
            lblRating.Text = ""
            '
            BlueOrBlackInitCheckBox(Me.chkPrintList, 1)
            '
            ComboBoxAutoIncrementEnable(comboDatabase)
            ComboBoxAutoIncrementEnable(comboMinLevel)
            ComboBoxAutoIncrementEnable(comboMaxLevel)
            '
            SelectAllOnEnterTextBox(txtFrameTitle)
            If CallingFormId <> EnumCallingFormId.DanceEdit Then
                lblFrameNumberHeader.Visible = False
                comboFrame.Visible = False
                lblFrameTitle.Visible = False
                txtFrameTitle.Visible = False
                panelLeft.Visible = False
            End If
            panelLeft.BackColor = System.Drawing.Color.Transparent
            panelCenter.BackColor = System.Drawing.Color.Transparent
            panelRight.BackColor = System.Drawing.Color.Transparent
            panelNavigate.BackColor = System.Drawing.Color.Transparent
            lblSdFormat.Visible = False
            '
            If Not LevelIndexInRange(MinLevelIndex) Then MinLevelIndex = 1
            If Not LevelIndexInRange(MaxLevelIndex) Then MaxLevelIndex = LevelsMaxLevelIndex()
            MeFontName = RegistryReadString(REG_FONT_NAME, "Microsoft Sans Serif")
            MeFontSize = RegistryReadFontsize(REG_FONT_SIZE, 10.0F)
            '
            ToolbarInitialize()
            SeqDatabaseList.FillComboBoxWithLevelRange(comboDatabase, MinLevelIndex, MaxLevelIndex, 1)
            LevelsFillComboBox(comboMinLevel, MinLevelIndex, 9)
            LevelsFillComboBox(comboMaxLevel, MaxLevelIndex, 10)
            SeqDatabaseList.SortByComboBoxFill(comboSortBy)
            '
            ComboBoxPopulateBegin(comboFrame)
            Dim I As Integer
            ' Twenty frames, F1 to F20, with item data 0 to 19 matching ParentIndex.
            For I = 0 To 19
                ComboBoxAddItem(comboFrame, ("F" & CStr(I + 1)), I)
            Next I
            ComboBoxPopulateEnd(comboFrame)
            DateGridInit(GridControlDate, DateGridInfo, DateGridDataTable)
            DisplayDatesFlag = RegistryReadBoolean(REG_DISPLAY_DATES_FLAG, False)
            GridControlDate.Visible = DisplayDatesFlag
            cmdDateClose.Visible = DisplayDatesFlag
            cmdDateOpen.Visible = Not DisplayDatesFlag
            SetFormCaption()
            ComboBoxSetListIndexByItemData(comboSortBy, CInt(SeqDatabaseList.SortBy), 0)
            ComboBoxSetListIndexByItemData(comboDatabase, SeqDatabaseList.IndexFromDatabaseName(SeqDb), IndexFound, 8)
            ComboBoxSetListIndexByItemData(comboFrame, ParentIndex, 0)
            ' Called directly so the caption and frame highlighting are set even if selecting the
            ' frame raised no SelectedIndexChanged.
            MeComboIndexChange()
            FormPropertiesRestoreNew(Me, Me.Name, 0)
            ' Cleared only here. The database and level handlers skip their refresh while it is
            ' True, and UpdateDatabase then runs once by hand for the database chosen above.
            FormLoadIpFlag = False
            UpdateDatabase()
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub comboDatabase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDatabase.SelectedIndexChanged
        If FormLoadIpFlag Then Exit Sub
        UpdateDatabase()
    End Sub

    Private Sub UpdateDatabase()
        '
        '   Update the new database
        '  
        Dim SeqErr As SeqIoRoutX.EnumSeqIoError
        Try
            CurSeqDatabaseName = RemoveLeftParenAndBeyond(comboDatabase.Text)
            LocalSeqDatabase.DatabaseOpen(CurSeqDatabaseName, 0, SeqErr)
            SeqFirstRec = LocalSeqDatabase.FirstRecGet(0, SeqErr)
            ' The database has sequences only when StartSeqIndex <= EndSeqIndex.
            HasSequencesFlag = (SeqFirstRec.StartSeqIndex <= SeqFirstRec.EndSeqIndex)
            ' Each newly opened database starts on its last sequence.
            CurSeqIndex = SeqFirstRec.EndSeqIndex
            Dim Label1Str As String
            ' The label reads " empty ", " 5 " for a single sequence, or " 3 to 17 " for a range.
            If Not HasSequencesFlag Then
                Label1Str = " empty "
            ElseIf SeqFirstRec.StartSeqIndex = SeqFirstRec.EndSeqIndex Then
                Label1Str = " " & SeqFirstRec.StartSeqIndex & " "
            Else
                Label1Str = " " & SeqFirstRec.StartSeqIndex & " to " & SeqFirstRec.EndSeqIndex & " "
            End If
            lblIndexRange.Text = Label1Str
            MeUpdateButtons()
            SetFocusTo(comboDatabase)
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim LeftLocal, TopLocal, WidthLocal, HeightLocal As Integer
        Dim Unused As Integer
        Try
            GetScaleWidthHeight(Me, ScaleWidth, 610, Unused, 333) '   Sets Scalewidth
            '
            ToolbarMove(Toolbar1, 16, 100, -1)
            LeftLocal = RichTextBox1.Left
            TopLocal = RichTextBox1.Top
            ' Same margin on both sides of the text box: a ScaleWidth of 763 with Left 21 gives
            ' width 721.
            WidthLocal = ScaleWidth - 2 * LeftLocal
            ' Leaves room under the text for the button panels plus a 16 px gap: 591 - 194 - 110 -
            ' 16 = 271.
            HeightLocal = Unused - TopLocal - panelCenter.Height - 16 '  Unused=Scaleheight
            RichTextBox1.SetBounds(LeftLocal, TopLocal, WidthLocal, HeightLocal)
            '
            TopLocal = RichTextBox1.Top + RichTextBox1.Height + 8
            '
            LeftLocal = RichTextBox1.Left
            PanelMove(panelLeft, LeftLocal, TopLocal, -1)
            LeftLocal = RichTextBox1.Left + RichTextBox1.Width - panelRight.Width
            PanelMove(panelRight, LeftLocal, TopLocal, -1)
            LeftLocal = (ScaleWidth - panelCenter.Width) \ 2
            ' On narrow forms the centred panel is pushed right so it never overlaps panelLeft.
            If LeftLocal < panelLeft.Left + panelLeft.Width Then
                LeftLocal = panelLeft.Left + panelLeft.Width
            End If
            PanelMove(panelCenter, LeftLocal, TopLocal, -1)
            '
            LabelCenterX(lblSeqId, ScaleWidth)
            chkPrintList.Left = RichTextBox1.Left + RichTextBox1.Width - chkPrintList.Width
            lblFrameTitle.Left = comboFrame.Left + comboFrame.Width + 16
            LeftLocal = lblFrameTitle.Left + lblFrameTitle.Width + 8
            WidthLocal = RichTextBox1.Left + RichTextBox1.Width - LeftLocal
            ' Height 0 is ignored because BoundsSpecified leaves out Height.
            txtFrameTitle.SetBounds(LeftLocal, txtFrameTitle.Top, WidthLocal, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y Or Windows.Forms.BoundsSpecified.Width)
            comboDatabase.Width = ScaleWidth - comboDatabase.Left - 16
            comboSortBy.Left = ScaleWidth - comboSortBy.Width - 16
            lblSortBy.Left = comboSortBy.Left - lblSortBy.Width - 8
            Dim X_Pos, Y_Pos As Integer
            With RichTextBox1
                X_Pos = .Left + .Width
                Y_Pos = .Top + .Height
            End With
            DateGridResize(GridControlDate, cmdDateOpen, cmdDateClose, X_Pos, Y_Pos)
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            '
            '   FormClosed unload Me
            '
            LocalSeqDatabase.DatabaseClose()
            LocalSeqDatabase = Nothing
            UnhighlightAll()
            ' SeqDb is public, so the caller can read the last database shown after the form
            ' closes.
            SeqDb = CurSeqDatabaseName
            RegistryWriteBoolean(REG_DISPLAY_DATES_FLAG, DisplayDatesFlag)
            FormPropertiesSaveNew(Me, Me.Name)
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub mnuHiddenPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenPrint.Click
        MePrint()
    End Sub

    Private Sub MePrint()
        SeqPrintAnySequence(CurSeqDatabaseName, CurSeqIndex)
    End Sub

    Private Sub mnuProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProperties.Click
        MeProperties()
    End Sub

    Private Sub MeProperties()
        SeqPropertiesShow(Me, CurSeqDatabaseName, CurSeqIndex)
    End Sub

    Private Sub mnuShowPosition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowPosition.Click
        ' The right click only recorded the point. This sends a left click there so the caret
        ' moves to where the menu was opened before the position lookup.
        MouseSendClickByPixels(RichTextBox1.Handle, CInt(MouseDownX), CInt(MouseDownY), Windows.Forms.MouseButtons.Left)
        MeShowPosition()
    End Sub

    Private Sub mnuViewDef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewDef.Click
        MeViewDef()
    End Sub

    Private Sub MeViewDef()
        DefListBySeq(CurSeqDatabaseName, CurSeqIndex)
    End Sub

    Private Sub RichTextBox1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RichTextBox1.DoubleClick
        MeShowPosition()
    End Sub

    Private Sub MeShowPosition()
        SeqShowPositionAtCursor(RichTextBox1, CurSeqDatabaseName, CurSeqIndex, False)
    End Sub

    Private Sub RichTextBox1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Client coordinates inside RichTextBox1, kept for mnuShowPosition.
            MouseDownX = eventArgs.X
            MouseDownY = eventArgs.Y
        End If
    End Sub

    Private Sub NavigateToFirst()
        If CurSeqIndex <= SeqFirstRec.StartSeqIndex Then
            Exit Sub
        End If
        CurSeqIndex = SeqFirstRec.StartSeqIndex
        MeUpdateButtons()
    End Sub

    Private Sub NavigateToPrev()
        If CurSeqIndex <= SeqFirstRec.StartSeqIndex Then
            Exit Sub
        End If
        CurSeqIndex = CurSeqIndex - 1
        MeUpdateButtons()
    End Sub

    Private Sub NavigateToNext()
        If CurSeqIndex >= SeqFirstRec.EndSeqIndex Then
            Exit Sub
        End If
        CurSeqIndex = CurSeqIndex + 1
        MeUpdateButtons()
    End Sub

    Private Sub NavigateToLast()
        If CurSeqIndex >= SeqFirstRec.EndSeqIndex Then
            Exit Sub
        End If
        CurSeqIndex = SeqFirstRec.EndSeqIndex
        MeUpdateButtons()
    End Sub

    ''' <summary>
    ''' Called whenever CurSeqIndex or the database changes; it ends by redrawing through
    ''' UpdateDisplay.
    ''' </summary>
    Private Sub MeUpdateButtons()
        Try
            Dim EnablePrev, EnableNext As Boolean
            If LocalSeqDatabase.IsOpen Then
                EnablePrev = (CurSeqIndex > SeqFirstRec.StartSeqIndex)
                EnableNext = (CurSeqIndex < SeqFirstRec.EndSeqIndex)
            Else
                EnablePrev = False
                EnableNext = False
                ' A closed database is treated as empty, so the edit and add actions are disabled.
                HasSequencesFlag = False
            End If
            '
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.EDIT_GRAPHICS), HasSequencesFlag)
            mnuEditGraphics.Enabled = HasSequencesFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.EDIT_TEXT), HasSequencesFlag)
            mnuEditText.Enabled = HasSequencesFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.EDIT_DATE), HasSequencesFlag)
            mnuEditDateOfSequence.Enabled = HasSequencesFlag
            cmdAddCurSeq.Enabled = HasSequencesFlag
            cmdAddRange.Enabled = HasSequencesFlag
            cmdAddAll.Enabled = HasSequencesFlag
            lblDateStr.Visible = HasSequencesFlag
            lblParse.Visible = HasSequencesFlag
            chkPrintList.Visible = HasSequencesFlag
            lblDifficulty.Visible = HasSequencesFlag
            lblRating.Visible = HasSequencesFlag
            ToolbarRoutX.TbButtonEnable(ToolbarNavigate, TN(INN.NAV_FIRST), EnablePrev)
            ' First and Previous share one flag, as do Next and Last.
            ToolbarRoutX.TbButtonEnable(ToolbarNavigate, TN(INN.NAV_PREVIOUS), EnablePrev)
            ToolbarRoutX.TbButtonEnable(ToolbarNavigate, TN(INN.NAV_NEXT), EnableNext)
            ToolbarRoutX.TbButtonEnable(ToolbarNavigate, TN(INN.NAV_LAST), EnableNext)
            UpdateDisplay()
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub UpdateDisplay()
        '
        '   Redisplay statistics, RichTextBox1.Text, chkPrintList and lblFrameTitle
        '
        Dim SeqErr As SeqIoRoutX.EnumSeqIoError
        Try
            If Not LocalSeqDatabase.IsOpen Then
                lblSeqId.Text = String.Empty
                RichTextBox1.Text = String.Empty
                lblDifficulty.Text = String.Empty
                lblRating.Text = String.Empty
                Exit Sub
            End If
            lblSeqId.Text = " " + Ampersand(CurSeqDatabaseName) + "-" & CurSeqIndex & " "
            '
            LabelCenterX(lblSeqId, ScaleWidth)
            Dim SR As DatabaseCsdsX.SeqRecord
            SR = LocalSeqDatabase.DataRecGet(CurSeqIndex, SeqErr, 0)
            ' On a read error the text shows the error, or "Database is empty" when there are no
            ' sequences. The fields below are still filled from SR.
            If SeqErr <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                If HasSequencesFlag Then
                    RichTextBox1.Text = SeqReadErrorText((SeqErr), CurSeqDatabaseName + "-" + CStr(CurSeqIndex))
                Else
                    RichTextBox1.Text = "Database is empty"
                End If
            Else
                Dim tempSeqToRtfStyleRecord As SEQLINE1X.SeqToRtfStyleRecord = Nothing
                With tempSeqToRtfStyleRecord
                    .FontName = MeFontName
                    .FontSize = MeFontSize
                    .BlankLinePercent = 100
                    .InsertFormationSize = 20
                    .SdFormatFontSize = 10
                    .SelHangingIndent = 33
                End With
                SeqRout2X.RtfPopulateWithSequence(RichTextBox1, _
                    CurSeqDatabaseName, CurSeqIndex, SR, tempSeqToRtfStyleRecord, 4474)
            End If
            '
            SeqUpdateFieldsOnForm(Me, lblDateStr, lblParse, lblSdFormat, chkPrintList, SR, CurSeqDatabaseName, CurSeqIndex, _
                                  DisplayDatesFlag, DatesUpdatedFlag, DateGridDataTable)
            '
            Dim DifficultyStr As String = String.Empty
            SeqDifficultyToStr(SR.Difficulty, DifficultyStr, 0)
            lblDifficulty.Text = DifficultyStr
            '
            lblDifficulty.Left = comboSortBy.Left + comboSortBy.Width - lblDifficulty.Width
            ' Only ratings 1 to 5 are shown as ratings. Zero or any other value reads "Not rated".
            If (SR.Rating >= 1) And (SR.Rating <= 5) Then
                lblRating.Text = RatingToStr(SR.Rating)
            Else
                lblRating.Text = "Not rated"
            End If
            lblRating.Left = comboSortBy.Left + comboSortBy.Width - lblRating.Width
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub SetFormCaption()
        Try
            If CallingFormId = EnumCallingFormId.DanceEdit Then
                With PassedFormDanceEdit
                    FrameNumber = .lblFrameTitle(ParentIndex).Text '   "F1" or whatever
                    FrameTitle = .txtFrameTitle(ParentIndex).Text '   Menu or whatever
                End With
                Text = FrameNumber + " - " + FrameTitle + " - Browse"
                txtFrameTitle.Text = FrameTitle
                ToolTip1.SetToolTip(cmdEditFrame, "Edit frame F" + CStr(ParentIndex + 1))
                ToolTip1.SetToolTip(cmdClearFrame, "Clear frame F" + CStr(ParentIndex + 1))
            Else
                ' Every caller other than the dance editor, the used-dates form included, gets
                ' this caption.
                Text = "Sequence Print List - Browse"
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub txtFrameTitle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFrameTitle.TextChanged
        '
        '   Handle a possible change from the user:
        '
        Try
            ' SetFormCaption writes txtFrameTitle during Load, and this guard keeps that write
            ' from being sent back to the dance form. Later SetFormCaption calls set FrameTitle
            ' first, so the comparison below finds the title unchanged unless it has leading or
            ' trailing blanks.
            If (FormLoadIpFlag) Then Exit Sub
            If CallingFormId <> EnumCallingFormId.DanceEdit Then Exit Sub
            Dim FrameTitleTrim As String = txtFrameTitle.Text.Trim
            ' Compared with the trimmed text, so adding or removing only leading or trailing
            ' blanks is not copied back to the dance form.
            If FrameTitle <> FrameTitleTrim Then '   Did user make the change?
                FrameTitle = txtFrameTitle.Text '       Yes, update our value, etc.
                Text = FrameNumber + " - " + FrameTitle + " - Browse"
                PassedFormDanceEdit.txtFrameTitle(ParentIndex).Text = FrameTitle
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub cmdDateClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateClose.Click
        DisplayDatesFlag = False
        UpdateDateVisibility()
    End Sub

    Private Sub cmdDateOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateOpen.Click
        ' Set before UpdateDisplay so the refresh runs with dates displayed.
        DisplayDatesFlag = True
        UpdateDisplay()
        UpdateDateVisibility()
    End Sub

    Private Sub UpdateDateVisibility()
        '
        ' Update dates section on form...
        '
        Try
            GridControlDate.Visible = DisplayDatesFlag
            cmdDateClose.Visible = DisplayDatesFlag
            cmdDateOpen.Visible = Not DisplayDatesFlag
            ' The refresh is repeated only if DatesUpdatedFlag is still False once the grid is
            ' shown.
            If (DisplayDatesFlag) AndAlso Not DatesUpdatedFlag Then
                UpdateDisplay()
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub UnhighlightAll()
        '
        '   If parent form is visible, set highlight to inactive.
        '
        Try
            If CallingFormId <> EnumCallingFormId.DanceEdit Then
                Exit Sub
            End If
            PassedFormDanceEdit.UnhighlightAllUnusedHeaders()
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub ToolbarInitialize()
        Try
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.EDIT_GRAPHICS), 10, "Edit Graphics (Ctrl+G)", mnuEditGraphics)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.EDIT_TEXT), 9, "Edit Text  (Ctrl+E)", mnuEditText)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.SHOW_PROGRESSION), 205, "Show progression", mnuHiddenShowProgression)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.PRINT), 20, "Print...", mnuHiddenPrint)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.DEFINITIONS), 181, "Definitions", mnuViewDef)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.PROPERTIES), 46, "Properties", mnuViewDef)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.TEXT_COLORS), 61, "Colors and relative sizes...")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.FONT), 33, "Font...")
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.EDIT_DATE), 139, "Edit date of sequence", mnuEditDateOfSequence)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.PROBLEM), 125, "Problems  (Ctrl+P)", mnuProblems)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.EDIT_PROPERTIES), 138, "Edit properties", mnuEditProperties)
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
            '
            ToolbarRoutX.TbInit(ToolbarNavigate, MainX.MasterImageList, TN)
            ToolbarRoutX.TbAdd(ToolbarNavigate, TN(INN.NAV_FIRST), 25, "First  (Ctrl+F11)")
            ToolbarRoutX.TbAdd(ToolbarNavigate, TN(INN.NAV_PREVIOUS), 26, "Previous  (F11)")
            ToolbarRoutX.TbAdd(ToolbarNavigate, TN(INN.NAV_NEXT), 27, "Next  (F12)")
            ToolbarRoutX.TbAdd(ToolbarNavigate, TN(INN.NAV_LAST), 28, "Last  (Ctrl+F12)")
            ToolbarRoutX.TbMinimizeWidth(ToolbarNavigate, False)
            SetPictureRout.MenuSetIcon(mnuProperties, 46)
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Ignores a click that arrives while an earlier one is still being handled, for example
        ' from a dialog that click opened.
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        Dim ButtonNum As Double = Val(eventArgs.ClickedItem.Tag)
        If ButtonNum = TB(IM.EDIT_GRAPHICS) Then
            MeEditGraphics()
        ElseIf ButtonNum = TB(IM.EDIT_TEXT) Then
            MeEditText()
        ElseIf ButtonNum = TB(IM.SHOW_PROGRESSION) Then
            MeProgression()
        ElseIf ButtonNum = TB(IM.PRINT) Then
            MePrint()
        ElseIf ButtonNum = TB(IM.DEFINITIONS) Then
            MeViewDef()
        ElseIf ButtonNum = TB(IM.PROPERTIES) Then
            MeProperties()
        ElseIf ButtonNum = TB(IM.TEXT_COLORS) Then
            MeColorsAndFonts()
        ElseIf ButtonNum = TB(IM.FONT) Then
            MeChangeFont()
        ElseIf ButtonNum = TB(IM.EDIT_DATE) Then
            MeDateEdit()
        ElseIf ButtonNum = TB(IM.PROBLEM) Then
            MeProblem()
        ElseIf ButtonNum = TB(IM.EDIT_PROPERTIES) Then
            MeEditProperties()
        End If
        Busy = False
    End Sub

    Private Sub ToolbarNavigate_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarNavigate.ItemClicked
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        Dim ButtonNum As Double = Val(e.ClickedItem.Tag)
        If ButtonNum = TN(INN.NAV_FIRST) Then
            NavigateToFirst()
        ElseIf ButtonNum = TN(INN.NAV_PREVIOUS) Then
            NavigateToPrev()
        ElseIf ButtonNum = TN(INN.NAV_NEXT) Then
            NavigateToNext()
        ElseIf ButtonNum = TN(INN.NAV_LAST) Then
            NavigateToLast()
        End If
        Busy = False
    End Sub

    '
    Private Sub MeEditGraphics()
        SeqEditOldOrNew(CurSeqDatabaseName, CurSeqIndex, 98)
        MeUpdateButtons()
    End Sub

    Private Sub MeEditText()
        SeqEditOldOrNew(CurSeqDatabaseName, CurSeqIndex, 96)
        MeUpdateButtons()
    End Sub

    Private Sub MeProblem()
        '
        '   Deal with problems...
        '
        Dim UpdatedFlagUnused As Boolean
        SeqProblemsEditSingleItem(CurSeqDatabaseName, CurSeqIndex, UpdatedFlagUnused)
        If (UpdatedFlagUnused) Then
            UpdateDisplay()
        End If
    End Sub

    Private Sub MeChangeFont()
        '   Change the font name, possibly the font size, used *here*.
        Dim ReturnFlag As Boolean
        Try
            FontDialogBasic(MeFontName, MeFontSize, ReturnFlag, 0)
            If (ReturnFlag) Then
                RegistryWriteString(REG_FONT_NAME, MeFontName)
                RegistryWriteSingle(REG_FONT_SIZE, MeFontSize)
                UpdateDisplay()
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub MeColorsAndFonts()
        SeqRout2X.SeqColorsAndFonts()
        MeUpdateButtons()
    End Sub

    Private Sub MeEditProperties()
        '
        '   Edit sequence properties.
        '
        Dim UpdatedFlagUnused As Boolean
        SeqPropertiesEdit(Me, CurSeqDatabaseName, CurSeqIndex, UpdatedFlagUnused)
        If (UpdatedFlagUnused) Then
            UpdateDisplay()
        End If
    End Sub

    Private Sub MeDateEditBySeq()
        '
        '   Here when user wants to change "use" dates for entire sequence
        '
        Dim UpdateReturn As Boolean
        Try
            DatesDatabase.EditBySeq(CurSeqDatabaseName, CurSeqIndex, UpdateReturn)
            If Not UpdateReturn Then Exit Sub
            UpdateDisplay()
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub MeDateEdit()
        '
        '   Here when user wants to change specific "used" date
        '
        Dim UpdateReturn As Boolean
        SeqDateEdit(CurSeqDatabaseName, CurSeqIndex, UpdateReturn)
        If (UpdateReturn) Then
            UpdateDisplay()
        End If
    End Sub

    Private Sub mnuHiddenDateSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHiddenDateSettings.Click
        '   Allow user to edit dates preferences:
        ShowPreferences(2048)
        UpdateDisplay() '  In case dates color was changed
    End Sub

    Private Sub mnuHiddenDateEditSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHiddenDateEditSingle.Click
        Dim blnUpdateOccurred As Boolean
        Try
            ' A value of 0 or less is taken to mean no focused date row.
            Dim TempUniqueId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControlDate)
            If TempUniqueId <= 0 Then
                Exit Sub
            End If
            DatesDatabase.EditByDateId(TempUniqueId, blnUpdateOccurred)
            If blnUpdateOccurred Then
                ' UpdateDisplay refills the grid, so the edited row is focused again by its id.
                UpdateDisplay()
                XtraGridSelectByUniqueId(GridControlDate, TempUniqueId, 1)
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub mnuHiddenDateEditAllDatesForSeq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHiddenDateEditAllDatesForSeq.Click
        MeDateEditBySeq()
    End Sub

    Private Sub MeProgression()
        SeqShowProgression(Me, CurSeqDatabaseName, CurSeqIndex, 0)
    End Sub

    Private Sub mnuHiddenShowProgression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHiddenShowProgression.Click
        MeProgression()
    End Sub

    Private Sub mnuEditDateOfSequence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditDateOfSequence.Click
        MeDateEdit()
    End Sub

    Private Sub mnuProblems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProblems.Click
        MeProblem()
    End Sub

    Private Sub mnuEditProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditProperties.Click
        MeEditProperties()
    End Sub

    Private Sub ContextMenuDate_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuDate.Opening
        ContextMenuDateOpening(GridControlDate, mnuHiddenDateEditSingle)
    End Sub

    Private Sub cmdAllLevels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllLevels.Click
        '
        ' Make sure full range of levels is shown
        '
        Try
            ' Min is reset first, which cannot push max, and the max handler then sets the top of
            ' the range.
            comboMinLevel.SelectedIndex = 0
            comboMaxLevel.SelectedIndex = comboMaxLevel.Items.Count - 1
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub MeAfterLevelChange()
        '
        ' Show "Show all" only when all levels are not visible...
        '
        Dim RV As Boolean = False
        ' "Show All" is visible only while the level range is narrower than the full list.
        If comboMinLevel.SelectedIndex <> 0 Then
            RV = True
        ElseIf comboMaxLevel.SelectedIndex <> comboMaxLevel.Items.Count - 1 Then
            RV = True
        End If
        cmdAllLevels.Visible = RV
    End Sub
End Class
