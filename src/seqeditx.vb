Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module SEQEDITX

    Public Enum EnumNeedToEdit
        YES = -1
        NO = 0
        ABORT = &HAAAA
    End Enum

    Public Sub SeqRemoveLastLineFromSeq(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByRef ErrorFlag As Boolean)

        Dim i As Integer
        Dim NoStarFlag As Boolean, StarFlag As Boolean
        Dim NeedToEditIndicator As EnumNeedToEdit

        Dim ier As EnumSeqIoError

        Try

            ' Starts as an error so that a failed read, or an exception before the end, leaves
            ' ErrorFlag True. It becomes False only after the record is written and ProcSeq
            ' returns.
            ErrorFlag = True
            Dim SeqRec As SeqRecord
            SeqRec = SeqDbDataRecGet(SeqDbName, SeqIndex, 1, ier)
            If ier <> EnumSeqIoError.SUCCESS Then
                Exit Sub
            End If

            Dim TextArray() As String
            TextArray = SeqTextArrayFromSeqRec(SeqRec, 0)

            i = TextArray.Length - 1

            NoStarFlag = True

            Do While NoStarFlag

                If i <= 0 Then
                    NoStarFlag = False
                Else

                    ' Asc throws on an empty string, so the length test has to come first.
                    If TextArray(i).Length > 0 Then
                        If Asc(TextArray(i)) > 32 Then
                            NoStarFlag = False
                        End If
                    End If

                    i = i - 1

                End If

            Loop

            ' i is used as the last kept index, the same convention as NSeqText in
            ' SeqAppendTextLines. The last non-blank line and any blank lines after it are
            ' dropped. If no line from index 1 up is non-blank, i ends at 0 and the text is
            ' emptied.
            SeqRecordInsertText(SeqRec, SequenceTextFromArray(i, TextArray, 0))

            SeqRec.LastModifiedDay = DateAndTime.Today.Day
            SeqRec.LastModifiedMonth = DateAndTime.Today.Month
            SeqRec.LastModifiedYear = DateAndTime.Today.Year

            SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRec)

            ProcSeq(SeqDbName, SeqIndex, SeqRec, StarFlag, NeedToEditIndicator, 16)

            ErrorFlag = False

        Catch ex As Exception

            ExceptionMessage(ex, "")
            ErrorFlag = True

        End Try

    End Sub

    'determines whether two sequences have the same sequencing
    '   type compatibility for concatenation 
    Public Sub SeqDbCompareSeqType(ByRef Seq1FirstRec As SeqFirstRecord, ByRef Seq2FirstRec As SeqFirstRecord, ByRef SameTypeFlag As Boolean)

        Try

            Dim SeqType1 As Short, SeqType2 As Short
            SeqType1 = Seq1FirstRec.SeqType
            ' Types 0 and 1 are treated as the same type, so either can be joined to the other.
            If SeqType1 = 1 Then SeqType1 = 0
            SeqType2 = Seq2FirstRec.SeqType
            If SeqType2 = 1 Then SeqType2 = 0
            SameTypeFlag = (SeqType1 = SeqType2)

            If SameTypeFlag Then
                ' Both types are already equal here, so both sequences are type 4. They must also
                ' share ModuleFrom and ModuleTo.
                If Seq1FirstRec.SeqType = 4 Then 'extract
                    If Seq1FirstRec.ModuleFrom <> Seq2FirstRec.ModuleFrom Then
                        SameTypeFlag = False
                    ElseIf Seq1FirstRec.ModuleTo <> Seq2FirstRec.ModuleTo Then
                        SameTypeFlag = False
                    End If
                End If
            End If

            'check for proper number of dancers
            If SameTypeFlag Then
                ' Matching types are still incompatible when the dancer counts differ.
                SameTypeFlag = (Seq1FirstRec.NDancer = Seq2FirstRec.NDancer)
            End If

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    'appends lines of text to specified sequence
    Public Sub SeqAppendTextLines(ByVal SeqDbName As String, ByVal SeqIndex As Integer, _
        ByRef TextLine() As String, ByVal NTextLine As Integer, ByVal SdFormatFlag As Boolean, _
        ByRef HandlesToIgnore() As Short, ByRef NHandlesToIgnore As Integer, _
        ByRef NeedToEditIndicator As EnumNeedToEdit, ByRef IER As Short, ByVal OptionMask As Short)
        'NeedToEditIndicator => true if it is OK to immediately go into edit; else false if we should not 
        '                           show this sequence for editing
        'NHandlesToIgnore is the number of handles in HandlesToIgnore (handles of current append call names)
        'IER = 0 if no error, else -1
        'OptionMask is a bit mask (0 if none)
        '         = 0 if no special option
        '         = 1 to suppress level-too-high message

        Try

            ' Returns before IER is set, so the caller's IER value is left as it was.
            If NTextLine <= 0 Then Exit Sub

            ' Assumed failed until the end. A failed read or an exception leaves IER at -1.
            IER = -1

            Dim Temp1 As String

            Dim PromLevel As Integer

            Dim IoErr As EnumSeqIoError
            Dim NewTextArray(0) As String

            Dim CallName As String
            Dim IgnoreFlag As Boolean
            Dim NotAllHandlesSelectedFlag As Boolean
            Dim NPromHandle1 As Integer
            Dim L1 As Integer
            Dim PromHandleList(95) As Short
            Dim NoTranslationAvailableFlag As Boolean
            Dim TextPromName As String = String.Empty
            Dim MaxLevelStr As String = String.Empty
            Dim MaxLevelIndex As Integer

            Dim SeqRec As SeqRecord
            Dim I As Integer, I1 As Integer
            Dim OutputLine As String
            Dim Title As String

            Dim EnteredFromEditFlag As Boolean = False

            Dim I2 As Integer

            Dim NNotAllFound As Integer
            Dim SeqFirstRec As SeqFirstRecord

            SeqDbMaxLevelGet(SeqDbName, MaxLevelStr, MaxLevelIndex, 0)

            NNotAllFound = 0
            NotAllHandlesSelectedFlag = True
            Temp1 = ""

            ' TextLine is 1-based, entries 1..NTextLine. Element 0 is ignored.
            For I = 1 To NTextLine
                'get text of one sequence line
                OutputLine = TextLine(I)
                ParseCallName(OutputLine, NPromHandle1, PromHandleList, L1, NotAllHandlesSelectedFlag, TextPromName, NoTranslationAvailableFlag, 16)

                For I1 = 1 To NPromHandle1
                    'check to not add one of our HandlesToIgnore
                    IgnoreFlag = False
                    ' A handle listed in HandlesToIgnore (1-based, NHandlesToIgnore entries) is
                    ' never counted against the level limit.
                    For I2 = 1 To NHandlesToIgnore
                        If PromHandleList(I1) = HandlesToIgnore(I2) Then
                            IgnoreFlag = True
                        End If
                    Next I2
                    If Not IgnoreFlag Then
                        'check for user called name
                        If L1 > 0 Then
                            CallName = OutputLine
                            PromLevel = L1
                        Else
                            CallName = Csds2X.ListDatabase.HandleToCallName(PromHandleList(I1))
                            PromLevel = Csds2X.ListDatabase.HandleToLevelIndex(PromHandleList(I1))
                        End If
                        If PromLevel > MaxLevelIndex Then
                            NNotAllFound = NNotAllFound + 1
                            NotAllHandlesSelectedFlag = False
                            If Temp1.Length > 0 Then
                                Temp1 = Temp1 & vbCrLf
                            End If
                            Temp1 = Temp1 & LevelIndToLevelStr(PromLevel, 0) & "  " & CallName
                        End If
                    End If
                Next I1
            Next I
            ' The level warning is only informational. The lines are appended whether or not any
            ' call exceeds the maximum level.
            If Not NotAllHandlesSelectedFlag Then
                'some calls exceed the maximum level
                If TextPromName.Length <= 0 AndAlso (OptionMask And 1) = 0 Then
                    Dim CallList As String = Temp1
                    Temp1 = "Level of call"
                    If NNotAllFound = 1 Then
                        Temp1 = Temp1 & " exceeds "
                    Else
                        Temp1 = Temp1 & "s exceed "
                    End If
                    Temp1 = Temp1 & MaxLevelStr.TrimEnd
                    Temp1 = Temp1 & vbCrLf & vbCrLf
                    Temp1 = Temp1 & CallList
                    Title = "Call Level Too High"
                    MyMsgBox2OwnerNoReturn(Form.ActiveForm, Temp1, MsgBoxStyle.Exclamation, Title, MMB2.CUSTOM, 8394, 0, 0, "", "", "")
                End If
            End If

            'get seq text
            SeqFirstRec = SeqDatabaseList.FirstRecGet(SeqDbName, IoErr)

            Dim NSeqText As Integer
            ' An index past the end of the database gets a fresh record, filled from the database
            ' first-record defaults, with no existing text.
            If SeqIndex > SeqFirstRec.EndSeqIndex Then
                NSeqText = 0
                SeqRec = New SeqRecord
                SeqRec.Initialize()
                SeqRec.ListName = SeqFirstRec.ListName
                SeqRec.FlagMask = 0
                SeqRec.Difficulty = SeqFirstRec.Difficulty
                SeqRec.Rating = CType(0, Byte)
                SeqRec.PromHomeDistance = 0
            Else
                SeqRec = SeqDbDataRecGet(SeqDbName, SeqIndex, 1, IoErr)
                If IoErr <> EnumSeqIoError.SUCCESS Then
                    Exit Sub
                End If
                NewTextArray = SeqTextArrayFromSeqRec(SeqRec, 0)
                ' Existing lines occupy indexes 1..Length-1, so NSeqText is the last used index.
                ' Example: 6 lines (Length 7) plus 2 new ones gives ReDim to 8, and the new lines
                ' land at 7 and 8.
                NSeqText = NewTextArray.Length - 1
            End If

            'add new seq text to end of existing text
            ReDim Preserve NewTextArray(NSeqText + NTextLine)

            For I = 1 To NTextLine
                NSeqText = NSeqText + 1
                NewTextArray(NSeqText) = TextLine(I)
            Next I
            ' ConsistentLine is applied to every line, old and new, but only for text not in SD
            ' format. SD text is stored as given.
            If Not SdFormatFlag Then
                For I = 1 To NSeqText
                    ConsistentLine(NewTextArray(I))
                Next I
            End If

            SeqRecordInsertText(SeqRec, SequenceTextFromArray(NSeqText, NewTextArray, 0))

            SeqRec.LastModifiedDay = DateAndTime.Today.Day
            SeqRec.LastModifiedMonth = DateAndTime.Today.Month
            SeqRec.LastModifiedYear = DateAndTime.Today.Year

            SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRec)

            ProcSeq(SeqDbName, SeqIndex, SeqRec, EnteredFromEditFlag, NeedToEditIndicator, 16)

            IER = 0

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Public Sub SeqEditGraphicsMode(ByRef SeqDbName As String, ByRef SeqIndex As Integer)

        Try

            Dim CancelFlag As Boolean
            SeqCheckForChoreoDb(SeqDbName, CancelFlag)
            If CancelFlag Then Exit Sub

            Dim SpecialtyFlag As Boolean = False
            ' SeqDbName and SeqIndex are ByRef. The caller receives whatever sequence the form
            ' ended on.
            With New frmSeqEditGraphics
                .PrSeqDbName = SeqDbName
                .PrSeqIndex4 = SeqIndex
                .Text = SeqDbName & "-" & SeqIndex & " -- Edit sequence [Graphics]"
                .ShowDialog()
                SeqDbName = .PrSeqDbName
                SeqIndex = .PrSeqIndex4
                ' A non-empty SpecialtySeqDbName from the form hands editing over to
                ' SpecialtySquare. That sequence's database type is read to choose the specialty
                ' editor.
                If .SpecialtySeqDbName.Length > 0 Then
                    SpecialtyFlag = True
                    SeqDbName = .SpecialtySeqDbName
                    SeqIndex = .SpecialtySeqIndex
                End If
            End With

            If SpecialtyFlag Then
                Dim ier As EnumSeqIoError
                Dim SeqFirstRec As SeqFirstRecord = SeqDatabaseList.FirstRecGet(SeqDbName, ier)
                SpecialtySquare(SeqFirstRec.SeqType, SeqDbName, SeqIndex)
            End If

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Public Sub SeqEditTextMode(ByRef SeqDbName As String, ByRef SeqIndex As Integer, ByVal OptionMask As Short)

        Try

            Dim CancelFlag As Boolean
            SeqCheckForChoreoDb(SeqDbName, CancelFlag)
            If CancelFlag Then Exit Sub

            ' The sequence goes into the history once the download warning has been passed, before
            ' the editor opens.
            SeqHistory.Add(SeqDbName & "@" & SeqIndex, "", "")

            With New frmSeqEditText
                .SeqDbName = SeqDbName
                .SeqIndex = SeqIndex
                .OptionMask = OptionMask
                .ShowDialog()
                SeqDbName = .SeqDbName
                SeqIndex = .SeqIndex
            End With

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub SeqAnother(ByVal HeaderStr As String, ByVal SeqDbName As String, ByRef SeqIndex As Integer, _
                           ByVal PromptStr As String, ByRef GraphicsModeFlag As Boolean, _
                           ByRef ReturnValue As EnumSeqAnother)
        'asks the user if additional sequence editing/viewing should be done and what
        'INPUT:
        '   GraphicsModeFlag = true if last seq was edited in graphics mode (false for text mode)

        Dim seqDb As New clsSeqDatabase

        Try

            Dim Dif As Boolean
            Dim StarFlag As Boolean

            Dim ier As EnumSeqIoError

            Dim InPrintlistFlagOriginal As Boolean

            Dim SeqRec As SeqRecord
            Dim Difficulty As Integer, Rating As Integer

            Dim InPrintListFlag As Boolean = SeqPrintList.ItemIsInList(SeqDbName, SeqIndex)
            InPrintlistFlagOriginal = InPrintListFlag
            seqDb.DatabaseOpen(SeqDbName, 0, ier)

            Dim SeqIndex1 As Integer = SeqIndex

            ' The call may change SeqIndex. Only a decrease is kept, so removing trailing empty
            ' sequences can pull the index down but never push it past the original.
            seqDb.RemoveEmptySeqsAtEnd(SeqIndex)

            If SeqIndex1 < SeqIndex Then
                SeqIndex = SeqIndex1
            End If

            SeqRec = seqDb.DataRecGet(SeqIndex, ier, 1)

            If ier <> EnumSeqIoError.SUCCESS Then
                GoTo NoSeqFile
            End If

            ' Lets pending messages run first. If the exit flag was set meanwhile, the dialog is
            ' skipped.
            NetMisc.DoEvents()

            If CsdsExitIpFlag Then
                GoTo NoSeqFile
            End If

            '********************
            '* **Form-Instance**
            With New frmSeqAnother
                .GraphicsModeFlag = GraphicsModeFlag
                .InPrintListFlag = InPrintListFlag
                ' FlagMask bit 2 is the star flag and bit 64 marks SD format, the bit SeqNewSDSeq
                ' sets on pasted sequences.
                .StarFlag = (SeqRec.FlagMask And 2) <> 0
                .DifficultyInd = SeqRec.Difficulty
                .RatingInd = SeqRec.Rating
                .SdFormatFlag = (SeqRec.FlagMask And 64) <> 0
                .HeaderStr = HeaderStr
                .SeqDbName = SeqDbName
                .SeqIndex = SeqIndex
                .PromptStr = PromptStr
                .ShowDialog()
                ReturnValue = .ReturnValue
                InPrintListFlag = .InPrintListFlag
                StarFlag = .StarFlag
                Difficulty = .DifficultyInd
                Rating = .RatingInd
                GraphicsModeFlag = .GraphicsModeFlag
            End With
            '* **End-Form-Instance**
            '********************

            If InPrintListFlag <> InPrintlistFlagOriginal Then
                'update the PrintList
                SeqsInPrintListUpdate(SeqDbName, SeqIndex, InPrintListFlag)
            End If

            Dif = False
            If StarFlag Then
                If (SeqRec.FlagMask And 2) = 0 Then
                    Dif = True
                    SeqRec.FlagMask = SeqRec.FlagMask Or 2
                End If
            Else
                If (SeqRec.FlagMask And 2) <> 0 Then
                    Dif = True
                    SeqRec.FlagMask = SeqRec.FlagMask And (Not 2)
                End If
            End If

            ' CType to Byte throws for values outside 0-255. The exception is caught below and the
            ' record is not written.
            If Difficulty <> SeqRec.Difficulty Then
                Dif = True
                SeqRec.Difficulty = CType(Difficulty, Byte)
            End If

            If Rating <> SeqRec.Rating Then
                Dif = True
                SeqRec.Rating = CType(Rating, Byte)
            End If

            ' The record is rewritten only when the star, difficulty or rating actually changed.
            If Dif Then
                seqDb.DataRecPut(SeqRec, SeqIndex, ier)
            End If

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

' Reached on every path, including after the Catch, so the database is always closed.
NoSeqFile:

        seqDb.DatabaseClose()
        seqDb = Nothing

    End Sub

    Public Sub SeqEditOldOrNew(ByVal PassedSeqDbName As String, ByVal PassedSeqIndex As Integer, ByVal PassedOptionMask As Short)
        'OptionMask = 
        '   0      = normal, no special option
        '   1      = create a new sequence
        '   2      = edit graphics mode
        '  16      = edit last modified
        '  32      = edit PassedSeqDbName and PassedSeqIndex
        '  64      = do not prompt for another sequence
        ' 512      = select a sequence

        Dim SeqDbName As String = String.Empty
        Dim SeqIndex As Integer, SeqIndex1 As Integer, SeqIndex2 As Integer
        Dim SkipSelectFlag As Boolean
        Dim PromptOkFlag As Boolean
        Dim CreateErrorFlag As Boolean
        Dim HistoryItem As Integer
        Dim PgMat As Integer
        Dim SelectOkFlag As Boolean
        Dim AnotherReturnVal As EnumSeqAnother
        Dim MsgText As String
        Dim ier As EnumSeqIoError
        Dim SeqFirstRec As SeqFirstRecord = SeqIoRoutX.SeqFirstRecNew()

        ' Re-entry guard. The dialogs opened below keep processing messages, so a second call
        ' while one is running returns at once. Busy is cleared after the Try, so an exception
        ' does not leave it set.
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True

        Try

            Dim CreateNewFlag As Boolean = (PassedOptionMask And 1) <> 0
            Dim GraphicsModeFlag As Boolean = (PassedOptionMask And 2) <> 0

            SkipSelectFlag = False
            If (PassedOptionMask And 32) <> 0 Then
                'edit the passed sequence
                SeqDbName = PassedSeqDbName
                SeqIndex = PassedSeqIndex
                ' With bits 32 and 1 both set, the first pass creates the new sequence in the
                ' passed database without asking for one.
                If CreateNewFlag Then
                    SkipSelectFlag = True
                End If
            ElseIf (PassedOptionMask And 16) <> 0 Then
                'edit the most recent sequence
                SeqLastEditedGet(SeqDbName, SeqIndex)
            End If

            Dim HistoryEditFlag As Boolean = False
            Dim ViewSeqFlag As Boolean = False

            Dim RedoEditLoopFlag As Boolean = True
            While RedoEditLoopFlag

                ' Branch order sets the priority: history request, then create, then select (512),
                ' then passed or last edited (48), and finally the prompt.
                If HistoryEditFlag Then
                    'decide which sequence to edit from history
                    HistoryEditFlag = False
                    Dim HistoryOption As Short = 0
                    SeqHistorySelectItem(HistoryItem, HistoryOption)
                    If HistoryItem <= 0 Then
                        'canceled
                        Exit While
                    End If
                    'determine SeqDbName and SeqIndex
                    SeqHistoryGetItemByIndex(HistoryItem, SeqDbName, SeqIndex)
                    'get seq first record
                    SeqFirstRec = SeqDatabaseList.FirstRecGet(SeqDbName, ier)
                    If ier <> EnumSeqIoError.SUCCESS Then
                        'must not have found database
                        SeqLastEditedPut("", 0, 1)  'no last edited
                        Exit While
                    End If

                ElseIf CreateNewFlag Then
                    'create a new sequence
                    If SkipSelectFlag Then
                        SkipSelectFlag = False
                    Else
                        SeqDatabaseSelect("New Seq", SeqDbName, PgMat, PgMat, SelectOkFlag, 513)
                        If Not SelectOkFlag Then
                            Exit While
                        End If
                    End If
                    SeqEditCreateNewSequence(SeqDbName, SeqIndex, CreateErrorFlag)
                    If CreateErrorFlag Then
                        Exit While
                    End If

                ElseIf (PassedOptionMask And 512) <> 0 Then
                    'select a sequence
                    Dim SelectedFlag As Boolean = False
                    Dim Title1 As String
                    If (PassedOptionMask And 2) <> 0 Then
                        Title1 = "Graphics"
                    Else
                        Title1 = "Text"
                    End If
                    With New frmSeqSel4
                        .FormCaption = "Edit [" & Title1 & "] - Select Sequence"
                        .PassedSeqDbName = SeqDbName
                        .PassedSeqIndex = SeqIndex
                        .ShowDialog()
                        SelectedFlag = .SelectedFlag
                        If SelectedFlag Then
                            SeqDbName = .PassedSeqDbName
                            SeqIndex = .PassedSeqIndex
                        End If
                    End With
                    If Not SelectedFlag Then
                        Exit While
                    End If
                    SeqFirstRec = SeqDatabaseList.FirstRecGet(SeqDbName, ier)

                ElseIf (PassedOptionMask And 48) <> 0 Then
                    'doing "edit most recent" or "edit passed sequence"
                    PassedOptionMask = PassedOptionMask And (Not 48)
                    SeqFirstRec = SeqDatabaseList.FirstRecGet(SeqDbName, ier)
                    If ier <> EnumSeqIoError.SUCCESS Then
                        'must not have found database
                        SeqLastEditedPut("", 0, 1)  'no last edited
                        Exit While
                    End If
                    SeqFirstRec = SeqDatabaseList.FirstRecGet(SeqDbName, ier)

                Else
                    'prompt for the database and index
                    SeqPromptForDbNameAndIndex("Edit", SeqDbName, SeqIndex, PromptOkFlag)
                    If Not PromptOkFlag Then
                        Exit While
                    End If
                    SeqFirstRec = SeqDatabaseList.FirstRecGet(SeqDbName, ier)
                End If

                Dim RedoSeqFlag As Boolean = True
                While RedoSeqFlag

                    RedoSeqFlag = False

                    'put to seq edited list
                    SeqLastEditedPut(SeqDbName, SeqIndex, 1)

                    If GraphicsModeFlag Then
                        SeqEditGraphics2(SeqDbName, SeqIndex)
                    Else
                        SeqEditTextMode(SeqDbName, SeqIndex, 7)
                    End If

                    'if an empty sequence was edited, then the sequence index may now be less
                    SeqLastEditedGet(SeqDbName, SeqIndex)
                    SeqIndex1 = SeqIndex

                    SeqIndex2 = SeqIndex
                    SeqDbRemoveEmptySeqsAtEnd(SeqDbName, SeqIndex2)
                    If SeqIndex2 < SeqIndex Then
                        SeqIndex = SeqIndex2
                    End If

                    'get seq first record
                    SeqFirstRec = SeqDatabaseList.FirstRecGet(SeqDbName, ier)

                    ' SeqIndex1 keeps the edited index. An end index now below it means the edited
                    ' sequence was empty and was removed. It is dropped from the history,
                    ' last-edited is cleared, and both loops end.
                    If SeqFirstRec.EndSeqIndex < SeqIndex1 Then
                        'seq is empty and was deleted
                        SeqHistory.DeleteByItemText(SeqDbName & "@" & SeqIndex1, True)
                        SeqLastEditedPut("", 0, 1)
                        RedoEditLoopFlag = False

                    ElseIf (PassedOptionMask And 64) <> 0 Then
                        'suppress multiples
                        RedoEditLoopFlag = False

                    Else

                        If CreateNewFlag Then
                            MsgText = "Create another new sequence?"
                        Else
                            MsgText = "Edit another sequence?"
                        End If
                        ' GraphicsModeFlag is ByRef, so the user can switch editor mode for the
                        ' next pass.
                        SeqAnother("Last sequence was", SeqDbName, SeqIndex, MsgText, GraphicsModeFlag, AnotherReturnVal)
                        Select Case AnotherReturnVal
                            ' YES leaves both flags as they are, so the outer loop picks the next
                            ' sequence through the branch order above. RE_EDIT reruns the inner
                            ' loop on the same sequence. HISTORY_LIST takes effect on the next
                            ' outer pass.
                            Case EnumSeqAnother.YES
                            Case EnumSeqAnother.NO
                                RedoEditLoopFlag = False
                            Case EnumSeqAnother.RE_EDIT
                                RedoSeqFlag = True
                            Case EnumSeqAnother.HISTORY_LIST
                                HistoryEditFlag = True
                            Case EnumSeqAnother.VIEW
                                RedoEditLoopFlag = False
                                ViewSeqFlag = True
                        End Select

                    End If
                End While
            End While

            'finally, if the user desires, view the last sequence
            If ViewSeqFlag Then
                SeqViewSequence(SeqDbName, SeqIndex)
            End If

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

        Busy = False

    End Sub

    Public Sub SeqEditGraphics2(ByVal PassedSeqDbName As String, ByVal PassedSeqIndex As Integer)
        'edits the graphics sequence whose name and index are passed

        Try

            Dim ier As EnumSeqIoError
            Dim SeqFirstRec As SeqFirstRecord = SeqDatabaseList.FirstRecGet(PassedSeqDbName, ier)
            If ier <> EnumSeqIoError.SUCCESS Then
                Exit Sub
            End If
            Dim SpecialtyFlag As Boolean
            Select Case SeqFirstRec.SeqType
                ' Types 6 through 16 go to the specialty editor by default. Types 13 and 15 let
                ' the user choose.
                Case 6 To 16
                    SpecialtyFlag = True
                Case Else
                    SpecialtyFlag = False
            End Select

            If SeqFirstRec.SeqType = 13 Or SeqFirstRec.SeqType = 15 Then

                Dim MsgText As String
                Dim ChoiceCount As Integer = 2
                Dim ButtonText(ChoiceCount) As String
                ButtonText(1) = "Specialty Squares"
                ButtonText(2) = "Edit Sequence [Graphics]"
                Dim ButtonNumber As Integer = 1
                ButtonBox(Form.ActiveForm, "Select Editor", "Select Editor to use", ChoiceCount, ButtonText, ButtonNumber, MMB2.NONE, 339, 0)
                Select Case ButtonNumber
                    Case 1
                        SpecialtyFlag = True
                    Case 2
                        SpecialtyFlag = False
                    ' Any other button number means the box was dismissed, and nothing is edited.
                    Case Else
                        'no choice
                        Exit Sub
                End Select
                If ButtonNumber = 2 Then
                    MsgText = "Database = " & PassedSeqDbName
                    If SeqFirstRec.Description.Trim.Length > 0 Then
                        MsgText = MsgText & "  (" & SeqFirstRec.Description.Trim & ")"
                    End If
                    Dim TempString As String = "HEX"
                    If SeqFirstRec.SeqType = 15 Then
                        TempString = "RECTANGLE"
                    End If
                    MsgText = MsgText & vbCrLf & vbCrLf & "Convert database from SPECIALTY " & TempString & " to NORMAL " & TempString & " ?" & vbCrLf & vbCrLf & _
                        "This will always cause 'Edit Sequence [Graphics]' to be used."
                    Dim UserResponse As MsgBoxResult = MyMsgBox2(MsgText, vbQuestion + vbYesNo + vbDefaultButton2, "Convert Database?", MMB2.CUSTOM, 8896, 0, 0, "  Convert Database  ", "Skip", "")
                    ' HexFlag keeps whether the database was type 13. Setting type 0 means later
                    ' calls no longer offer the choice. Either answer opens the graphics editor
                    ' this time.
                    If UserResponse = vbYes Then
                        SeqFirstRec.HexFlag = (SeqFirstRec.SeqType = 13)
                        SeqFirstRec.SeqType = 0
                        SeqFirstRec.NDancer = 12
                        SeqDbFirstRecPut(PassedSeqDbName, SeqFirstRec)
                    End If
                End If
            End If

            If SpecialtyFlag Then
                SpecialtySquare(SeqFirstRec.SeqType, PassedSeqDbName, PassedSeqIndex)
            Else
                SeqEditGraphicsMode(PassedSeqDbName, PassedSeqIndex)
            End If

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub SeqCheckForChoreoDb(ByVal SeqDbName As String, ByRef CancelFlag As Boolean)

        ' Cleared first, so every early exit and any exception allows the edit.
        CancelFlag = False

        Try

            If UserIsAdmin() Then
                Exit Sub
            End If

            If SeqDbName.Length <= 0 Then
                Exit Sub
            End If

            ' Only databases whose name starts with W, in either case, are checked further.
            If SeqDbName.Substring(0, 1).ToUpper <> "W" Then
                'not a choreo db
                Exit Sub
            End If

            Dim MsgText As String
            Dim UserResponse As MsgBoxResult
            Dim ier As EnumSeqIoError
            Dim SeqFirstRec As SeqFirstRecord = SeqDatabaseList.FirstRecGet(SeqDbName, ier)

            ' An unreadable first record cancels the edit instead of allowing it.
            If ier <> EnumSeqIoError.SUCCESS Then
                CancelFlag = True
                Exit Sub
            End If

            If SeqFirstRec.UserId <> -28014 Then
                Exit Sub
            End If

            MsgText = "Sequence database " & SeqDbName.ToUpper & " contains sequences" & vbCrLf & _
                "from the Choreo Database at www.choreodb.example." & vbCrLf & vbCrLf & _
                "Edits made to this database may be overwritten" & vbCrLf & _
                "via subsequent downloads or program upgrades." & vbCrLf & vbCrLf & _
                "Do you want to continue?"
            ' The second button is the default, so pressing Enter cancels.
            UserResponse = MyMsgBox2(MsgText, vbCritical + vbOKCancel + vbQuestion + vbDefaultButton2, "Edit Warning", MMB2.DOCUMENT, 0, 0, 0, "", "", "")
            If UserResponse = vbCancel Then CancelFlag = True

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Public Sub SeqEditCreateNewSequence(ByVal SeqDbName As String, ByRef SeqIndex As Integer, ByRef ErrorFlag As Boolean)
        'creates SeqIndex as end index+1 and puts an empty sequence there
        'OUTPUT:
        '   SeqIndex will be new sequence index if created; else unchanged

        ErrorFlag = True

        Dim SeqDb As New clsSeqDatabase
        Dim Ier As EnumSeqIoError

        Try

            SeqDb.DatabaseOpen(SeqDbName, 0, Ier)
            If Ier <> EnumSeqIoError.SUCCESS Then
                GoTo ExitSubLabel
            End If

            'first get list of sequence indices
            Dim SeqFirstRec As SeqFirstRecord
            SeqFirstRec = SeqDb.FirstRecGet(0, Ier)

            ' The first end index is needed only so RemoveEmptySeqsAtEnd can trim from it. The
            ' first record is then read again because the end index may have dropped.
            SeqIndex = SeqFirstRec.EndSeqIndex

            'if the last sequence is now empty (not deleted), then put new sequence over it
            SeqDb.RemoveEmptySeqsAtEnd(SeqIndex)

            SeqFirstRec = SeqDb.FirstRecGet(0, Ier)

            ' Example: end index 10 with sequence 10 empty. Sequence 10 is removed, the end
            ' becomes 9, and the new sequence reuses index 10.
            SeqIndex = SeqFirstRec.EndSeqIndex + 1

            Dim SeqRec As New SeqRecord
            SeqRec.Initialize()
            SeqRecordClear(SeqRec, SeqFirstRec)
            SeqFirstRec.EndSeqIndex = SeqFirstRec.EndSeqIndex + 1

            ' The first record with the raised end index is written before the empty data record,
            ' and the new sequence is then added to the print list.
            SeqDb.FirstRecPut(SeqFirstRec, 0)
            SeqDb.DataRecPut(SeqRec, SeqIndex, Ier)
            SeqPrintList.AddItem(SeqDbName, SeqIndex, 0)
            ErrorFlag = False

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

' Reached after both the open failure and the Catch, so the database is always closed.
ExitSubLabel:
        'cleanup
        SeqDb.DatabaseClose()
        SeqDb = Nothing

    End Sub

    Public Sub SeqNewSDSeq()
        'adds a new sequence pasted in SD format to a user created list or the CALLBOX list

        Try

            'select seq object for insertion
            Dim SelectedDatabase As String
            Dim NewIndex As Integer
            While True

                ' The last chosen destination is kept in the registry and offered as the default.
                ' It is saved before the database is read, so it is remembered even if that read
                ' fails.
                SelectedDatabase = RegistryX.RegistryReadString("SeqNewSdDbName", "")

                With New frmSeqSel3
                    .SelectedDatabase = SelectedDatabase
                    .FormCaption = "Select Destination Sequence Database"
                    .PromptStr = "Destination Database"
                    .ShowDialog()
                    SelectedDatabase = .SelectedDatabase
                End With

                If String.IsNullOrEmpty(SelectedDatabase) Then
                    Exit Sub
                End If

                RegistryX.RegistryWriteString("SeqNewSdDbName", SelectedDatabase)

                Dim ier As EnumSeqIoError
                Dim SeqFirstRec As SeqFirstRecord
                SeqFirstRec = SeqDatabaseList.FirstRecGet(SelectedDatabase, ier)
                If ier <> EnumSeqIoError.SUCCESS Then Exit Sub

                Dim TitleStr As String, TextStr As String
                ' The new index is end index + 1, computed before the text is entered so the
                ' editor title can show it.
                NewIndex = SeqFirstRec.EndSeqIndex + 1
                TitleStr = SelectedDatabase & "-" & NewIndex & " - Edit SD Sequence"
                TextStr = ""

                Dim OkFlag As Boolean
                BigEditString(TitleStr, TextStr, -1, BigEditX.EnumBigEditIconIndex.PENCIL, OkFlag, 8228, "Enter (e.g., paste) sequence created via SD program:")
                If Not OkFlag Then Exit Sub

                'enclose HARD lines and time lines in parentheses
                Dim TextArray() As String = Split(TextStr, vbCrLf)
                Dim I As Integer
                For I = 0 To TextArray.Length - 1
                    If TextArray(I).Length > 0 Then
                        If TextArray(I).Trim = "HARD" Then
                            TextArray(I) = "(HARD)"
                        Else
                            Dim Index As Integer = TextArray(I).IndexOf(":")
                            If Index > 0 Then
                                Dim Index1 As Integer = TextArray(I).IndexOf(":", Index + 1)
                                ' A line is wrapped when its second colon sits exactly 3
                                ' characters after its first and the two characters between are
                                ' numeric. Example: "9:41:07 ..." has colons at 1 and 4 with "41"
                                ' between. The length test also guarantees the Substring stays
                                ' inside the line, and a missing second colon gives -1, which
                                ' never passes it.
                                If Index1 - Index = 3 AndAlso IsNumeric(TextArray(I).Substring(Index + 1, 2)) Then
                                    TextArray(I) = "(" & TextArray(I) & ")"
                                End If
                            End If
                        End If
                    End If
                Next I
                TextStr = Join(TextArray, vbCrLf)

                'put sequence into database
                Dim SeqRec As New SeqRecord
                SeqRec.Initialize()

                SeqRecordClear(SeqRec, SeqFirstRec)
                SeqRec.Text = TextStr
                SeqRec.LenText = TextStr.Length
                ' Bit 64 marks the text as SD format. SeqAnother shows this bit, and it means
                ' ConsistentLine is skipped when lines are appended to this sequence.
                SeqRec.FlagMask = SeqRec.FlagMask Or 64

                ' The end index is raised and the first record written before the data record is
                ' stored at NewIndex.
                SeqFirstRec.EndSeqIndex = SeqFirstRec.EndSeqIndex + 1
                SeqDbFirstRecPut(SelectedDatabase, SeqFirstRec)

                SeqDbDataRecPut(SelectedDatabase, NewIndex, SeqRec)

                Dim ProcFlag As Boolean
                Dim NeedToEditInd As EnumNeedToEdit
                ProcSeq(SelectedDatabase, NewIndex, SeqRec, ProcFlag, NeedToEditInd, 16)

                'update the history
                SeqHistory.Add(SelectedDatabase & "@" & NewIndex, "", "")
                'saves database and index for possible later use
                SeqLastEditedPut(SelectedDatabase, NewIndex, 1)

                Dim SeqDescription As String = SelectedDatabase & "-" & NewIndex
                Dim MsgText As String = "Sequence " & SeqDescription & " created"
                Dim ButtonCount As Integer = 3
                Dim ButtonText(ButtonCount) As String
                ButtonText(1) = "Add Another Sequence"
                ButtonText(2) = "Edit this Sequence [Text]"
                ButtonText(3) = "View this Sequence"
                Dim ButtonNumber As Integer = 1

                ButtonBox(Form.ActiveForm, "Select Editor", MsgText, ButtonCount, ButtonText, ButtonNumber, MMB2.NONE, 339, 0)

                ' Button 1 loops back to choose a destination again. Buttons 2 and 3 leave the
                ' loop. Any other value means the box was dismissed.
                Select Case ButtonNumber
                    Case 1
                    Case 2
                        GoTo EditLabel
                    Case 3
                        GoTo ViewLabel
                    Case Else
                        Exit Sub
                End Select

            End While

EditLabel:
            SeqEditTextMode(SelectedDatabase, NewIndex, 0)
            ' Editing ends the routine, so the view step is not also run.
            Exit Sub

ViewLabel:
            SeqViewSequence(SelectedDatabase, NewIndex)

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

End Module
