Imports VB = Microsoft.VisualBasic

Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data
Imports csds2.DatabaseCsdsX

''' <summary>
''' Edits the abbreviation database through a temporary copy and shows its sorted chain in a grid;
''' edits are written back only when the user chooses to save on close.
''' </summary>
Public Class frmAbbreviationDatabaseEdit

    ''' <summary>
    ''' Set True only when MeTerm writes the edits back.
    ''' </summary>
    Public DatabaseModifiedFlag As Boolean

    Private Const GRID_SAVE As String = "AbbrevEditDb"

    Private Enum IM ' toolbar Index Numbers
        ADD
        EDIT
        DELETE
        GRID_CUSTOMIZE
        HELP
        dimension
    End Enum

    Private GridUpdateIpFlag As Boolean

    Private LoadDataIpFlag As Boolean
    Private NewRecordFlag As Boolean
    Private ThisFormFtt As Boolean = True
    ''' <summary>
    ''' Number of records in the sorted chain; adjusted on every add, edit and delete.
    ''' </summary>
    Dim EaNumEntries As Integer
    Dim EaMsgTitle As String
    Dim Abbrev1DbPathname As String
    Private Temp1Pathname As String
    Private SaveAbbreviationStr As String
    Private SaveExpansionStr As String
    Private SaveIRec As Integer
    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As DataTable
    Private Const FIELDNAME_ABBREVIATION As String = "Abbreviation"
    Private Const FIELDNAME_EXPANSION As String = "Expansion"
    Private Const FIELDNAME_USER As String = "User"
    Private Const FIELDNAME_IREC As String = "ID"

    ''' <summary>
    ''' Replaces each word of AStr whose upper-cased form matches exactly one stored abbreviation
    ''' with that record's expansion. A word matching several records gets "(AbbrevNotUnique)"
    ''' appended instead, and unmatched words are left as they are. ModifiedFlag becomes True on any
    ''' match, unique or not, and AStr is rewritten only then.
    ''' </summary>
    Private Sub AbbrevExpandAbbrev(ByRef AStr As String, ByRef ModifiedFlag As Boolean)

        '--------------------------------------------------------------------------------------------------------------------
        ' 5.1.07: If exactly one match, expand it.  Don't do anything if there is no match.
        ' 4.28.07: trap abbreviation databases with more than one match of the same abbreviation
        Const MAX_WORDS_LINE As Integer = 50
        Dim NumWordArray(MAX_WORDS_LINE) As Integer
        Dim LastColNumArray(MAX_WORDS_LINE) As Integer
        Dim CurLine As String
        Dim Compare_AbbrevString As String
        Dim nCurAbbreviationRecord As AbbreviationRecord
        Dim Ix1 As Integer
        Dim Temp_AbbrevString As String
        Dim Low As Integer
        Dim Mid As Integer
        Dim High As Integer
        Dim Cx As Integer
        Dim Dx As Integer
        Dim WordColIred As Integer
        Dim Bx As Integer
        Dim TwoStr1 As String
        Dim TwoStr2 As String
        Dim AbbrevMatchFlag As Boolean
        Dim DuplicateFlag As Boolean
        Dim NColsW As Integer
        Dim Col1 As Integer
        Dim Col2 As Integer
        Dim BeforeAsStr As String
        Dim FreeFormatStr As String
        Dim AbbreviationIfNotUniqueStr As String

        Try

            ModifiedFlag = False
            ' Delimiters are space, comma, %, $, CR and LF, up to MAX_WORDS_LINE words.
            ' NumWordArray holds each word's first column and LastColNumArray its last, both
            ' 1-based.
            Call FindTok2X.FindTok2(AStr, NColsW, MAX_WORDS_LINE, NumWordArray, LastColNumArray, " ,%$" & Chr(13) & Chr(10), 64)
            If NColsW <= 0 Then Exit Sub
            FreeFormatStr = String.Empty
            For WordColIred = 1 To NColsW
                If NumWordArray(WordColIred) <= 1 Then
                    BeforeAsStr = String.Empty
                Else
                    ' BeforeAsStr is the delimiter text between the previous word and this one,
                    ' kept so the rebuilt string keeps its spacing. Example: in "AB, CD" the
                    ' second word starts at 5 and the first ends at 2, so BeforeAsStr is columns 3
                    ' to 4, ", ".
                    If WordColIred = 1 Then
                        Col1 = 1
                    Else
                        Col1 = LastColNumArray(WordColIred - 1) + 1
                    End If
                    Col2 = NumWordArray(WordColIred) - 1
                    BeforeAsStr = VB.Mid(AStr, Col1, Col2 - Col1 + 1)
                End If
                Col1 = NumWordArray(WordColIred)
                Col2 = LastColNumArray(WordColIred)
                AbbreviationIfNotUniqueStr = VB.Mid(AStr, Col1, Col2 - Col1 + 1)
                ' Abbreviations entered in this form are upper-cased by txtAbbreviation, so the
                ' word is upper-cased before comparing.
                Compare_AbbrevString = AbbreviationIfNotUniqueStr.ToUpper
                '-----------------------------------------------------------------------------------------------------------------
                ' Binary search to find match
                '-----------------------------------------------------------------------------------------------------------------
                Cx = MASTERX.MasterFptr(0) ' get pointer to current record number
                ' Binary search over positions 1 to EaNumEntries of the chain. The chain has no
                ' random access, so Ix1 tracks the position Cx stands on and the loops below step
                ' forward or back to Mid. EaNumEntries must equal the chain length or the search
                ' covers the wrong range.
                Ix1 = 1
                AbbrevMatchFlag = False
                Low = 1
                High = EaNumEntries
                Do While High >= Low
                    Mid = (Low + High) \ 2
                    While Ix1 < Mid
                        Ix1 += 1
                        Cx = MASTERX.MasterFptr(Cx)
                    End While
                    While Ix1 > Mid
                        Ix1 -= 1
                        Cx = MASTERX.MasterBptr(Cx)
                    End While
                    nCurAbbreviationRecord = Csds2X.AbbreviationDatabase.AbbreviationRecordRead(MASTERX.MasterEditFile, Cx)
                    CurLine = VB.Mid(nCurAbbreviationRecord.AStr, 1, nCurAbbreviationRecord.LenAStr)
                    Dx = InStr(CurLine, vbTab)
                    If Dx <= 0 Then
                        MyMsgBoxExclamation("vbTab not found in CurLine, for IndPtr=" & CStr(Cx))
                    Else
                        Temp_AbbrevString = VB.Mid(CurLine, 1, Dx - 1)
                        ' Relies on the chain being in ascending order of abbreviation text under
                        ' this same string comparison.
                        If Compare_AbbrevString < Temp_AbbrevString Then
                            High = Mid - 1
                        ElseIf Compare_AbbrevString > Temp_AbbrevString Then
                            Low = Mid + 1
                        Else

                            AbbrevMatchFlag = True

                            ' Stays True only when neither neighbour matches, so True here means
                            ' the match is unique.
                            DuplicateFlag = True

                            ' Check for matches before current one. 
                            If Low < Mid Then
                                While Ix1 < (Mid - 1)
                                    Ix1 += 1
                                    Cx = MASTERX.MasterFptr(Cx)
                                End While
                                While Ix1 > (Mid - 1)
                                    Ix1 -= 1
                                    Cx = MASTERX.MasterBptr(Cx)
                                End While
                                nCurAbbreviationRecord = Csds2X.AbbreviationDatabase.AbbreviationRecordRead(MASTERX.MasterEditFile, Cx)
                                TwoStr1 = VB.Mid(nCurAbbreviationRecord.AStr, 1, nCurAbbreviationRecord.LenAStr)
                                Bx = InStr(TwoStr1, vbTab)
                                TwoStr2 = VB.Mid(TwoStr1, 1, Bx - 1)
                                If Compare_AbbrevString = TwoStr2 Then DuplicateFlag = False
                            End If

                            ' Check for matches after current one
                            If High > Mid Then
                                While Ix1 < (Mid + 1)
                                    Ix1 += 1
                                    Cx = MASTERX.MasterFptr(Cx)
                                End While
                                While Ix1 > (Mid + 1)
                                    Ix1 -= 1
                                    Cx = MASTERX.MasterBptr(Cx)
                                End While
                                nCurAbbreviationRecord = Csds2X.AbbreviationDatabase.AbbreviationRecordRead(MASTERX.MasterEditFile, Cx)
                                TwoStr1 = VB.Mid(nCurAbbreviationRecord.AStr, 1, nCurAbbreviationRecord.LenAStr)
                                Bx = InStr(TwoStr1, vbTab)
                                TwoStr2 = VB.Mid(TwoStr1, 1, Bx - 1)
                                If Compare_AbbrevString = TwoStr2 Then DuplicateFlag = False
                            End If
                            ModifiedFlag = True
                            ' Ends the search after a match.
                            Low = High + 1

                            If DuplicateFlag Then
                                ' The expansion is everything after the first tab, trimmed.
                                AbbreviationIfNotUniqueStr = VB.Mid(CurLine, Dx + 1).Trim()
                            Else
                                AbbreviationIfNotUniqueStr = AbbreviationIfNotUniqueStr & "(AbbrevNotUnique)"
                            End If
                        End If
                    End If
                Loop
                ' Each word is appended after its leading delimiters; unmatched words pass through
                ' as typed.
                FreeFormatStr = FreeFormatStr & BeforeAsStr & AbbreviationIfNotUniqueStr
            Next
            If ModifiedFlag Then AStr = FreeFormatStr

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs every parse record through AbbrevExpandAbbrev. Records where expansion changes the
    ''' parsed values are listed as Before/After pairs; records with no match are skipped.
    ''' </summary>
    Private Sub MeCheckAgainstParseDb()

        Dim ModifiedFlag As Boolean
        Dim SaveVar(), ChartVar(), WVar() As Short
        Dim OeMaxVar, Wcnt As Integer
        Dim NumOnesFst, Ccolx As Integer
        Dim NRec, RecordIx As Integer
        Dim ErrFlag As Boolean
        Dim ParsTemp1Str, ParsTemp2Str, Parse_IpString As String
        Dim SbOutput As New System.Text.StringBuilder
        Dim MeCancel As Boolean

        ParsTemp1Str = String.Empty
        Parse_IpString = String.Empty

        ' WVar holds entries 1 to OeMaxVar, and SaveVar and ChartVar get two extra slots. Index 0
        ' is not used by the comparison below.
        OeMaxVar = 6
        ReDim SaveVar(OeMaxVar + 2)
        ReDim ChartVar(OeMaxVar + 2)
        ReDim WVar(OeMaxVar)

        Try

            MeEnableMenu(False)
            NRec = ParseDatabaseGetNRec()
            Dim MeInProgress As New clsInProgress
            With MeInProgress
                .SetCallingForm(Me)
                .IpMessage = "Checking abbreviation database against parse database..."
                .CancelButtonVisible = True
                .ParentHourglassCursor = True
                .GaugeVisible = True
                .GaugeMaxValue = NRec
                .MakeModal = True
                .BeginForm()
            End With

            RecordIx = 0
            Do While RecordIx < NRec AndAlso Not MeInProgress.IsCancelled ' Loop for each record in database
                MeInProgress.TryDoEvents()
                RecordIx += 1

                ' Get contents of current parse field from parse database

                Call ParseGetRecordData(RecordIx, ParsTemp1Str, WVar)
                ' Keeps the unexpanded text for the Before line.
                ParsTemp2Str = ParsTemp1Str
                AbbrevExpandAbbrev(ParsTemp1Str, ModifiedFlag)

                If ModifiedFlag Then

                    ' check for incorrect editing of sif parentheses and parentheses for function code
                    NumOnesFst = -1
                    For Wcnt = 1 To OeMaxVar
                        If WVar(Wcnt) = 0 Then
                            If NumOnesFst = -1 Then
                                NumOnesFst = Wcnt - 1
                            End If
                        Else
                            ' Entries 1 to NumOnesFst are all non-zero, so each is refreshed for
                            ' this record. Values left over from earlier records are never
                            ' compared.
                            SaveVar(Wcnt) = WVar(Wcnt) ' save contents of Seek values (WVar) for later compare
                        End If
                    Next Wcnt
                    If NumOnesFst = -1 Then
                        NumOnesFst = OeMaxVar
                    End If
                    '
                    ParseTextString(ParsTemp1Str, Parse_IpString, Ccolx, ChartVar, 0)
                    ErrFlag = False
                    ' A conflict is a different count of leading values after reparsing, or any of
                    ' those values differing.
                    If NumOnesFst <> Ccolx Then  ' Check that number of 1s the same
                        ErrFlag = True
                    Else
                        For Wcnt = 1 To NumOnesFst
                            If SaveVar(Wcnt) <> ChartVar(Wcnt) Then
                                ErrFlag = True
                            End If
                        Next
                    End If

                    If ErrFlag Then
                        SbOutput.AppendLine("Before: " & ParsTemp2Str)
                        SbOutput.AppendLine("After: " & ParsTemp1Str)
                        SbOutput.AppendLine()
                    End If
                End If
                MeInProgress.GaugeValue = RecordIx

            Loop
            ' Read before EndForm, since the progress form is released right after.
            MeCancel = MeInProgress.IsCancelled
            MeInProgress.EndForm()
            MeInProgress = Nothing

            If MeCancel Then
                If SbOutput.Length > 0 Then
                    SbOutput.AppendLine()
                End If
                SbOutput.AppendLine("Processing aborted via user command")
            Else
                If SbOutput.Length <= 0 Then
                    SbOutput.AppendLine("No conflicts found.")
                End If
            End If

            Call MyTextViewerOwner(Me, 0, 0, MMB2.ME, "Abbreviation database", "Conflicts within parse database", SbOutput.ToString, "", 512, 0, 0)

            MeEnableMenu(True)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Lists groups of records sharing an abbreviation. Walking the sorted chain puts equal
    ''' abbreviations next to each other, so each record is compared only with the previous one.
    ''' Example: chain A, B, B, C prints both B records, and groups are separated by a blank line.
    ''' </summary>
    Private Sub MeFindDuplicates()

        Dim Abbrev1Str, Abbrev2Str, Temp1Str, Temp2Str As String
        Dim DuplicateFlag, IsFirstFlag As Boolean
        Dim nAbbreviationRecord As AbbreviationRecord
        Dim Wpt, ChInt As Integer
        Dim SbOutput As New System.Text.StringBuilder
        Dim Cx As Integer

        Try

            MeEnableMenu(False)
            Dim MeInProgress As New clsInProgress
            With MeInProgress
                .SetCallingForm(Me)
                .IpMessage = "Finding duplicate abbreviations..."
                .CancelButtonVisible = True
                .ParentHourglassCursor = True
                .GaugeVisible = True
                .GaugeMaxValue = EaNumEntries
                .MakeModal = True
                .BeginForm()
            End With

            Abbrev1Str = String.Empty
            Temp2Str = String.Empty
            IsFirstFlag = True
            ' DuplicateFlag True means the current group has not been printed yet. Its first
            ' record, held in Temp2Str, is printed once the second one turns up.
            DuplicateFlag = True
            Wpt = MASTERX.MasterFptr(0)
            Do While Wpt > 0 AndAlso Not MeInProgress.IsCancelled

                MeInProgress.TryDoEvents()

                nAbbreviationRecord = Csds2X.AbbreviationDatabase.AbbreviationRecordRead(MASTERX.MasterEditFile, Wpt)
                Temp1Str = Mid(nAbbreviationRecord.AStr, 1, nAbbreviationRecord.LenAStr)

                ChInt = InStr(Temp1Str, vbTab)

                Abbrev2Str = Mid(Temp1Str, 1, ChInt - 1)
                If Abbrev2Str = Abbrev1Str Then
                    If DuplicateFlag Then
                        DuplicateFlag = False
                        If IsFirstFlag Then
                            IsFirstFlag = False
                        Else
                            SbOutput.AppendLine()
                        End If
                        SbOutput.AppendLine(Temp2Str)
                    End If
                    SbOutput.AppendLine(Temp1Str)
                Else
                    Abbrev1Str = Abbrev2Str
                    Temp2Str = Temp1Str
                    DuplicateFlag = True
                End If

                ' Cx only counts visited records for the gauge.
                Cx += 1
                MeInProgress.GaugeValue = Cx

                Wpt = MASTERX.MasterFptr(Wpt)

            Loop

            If MeInProgress.IsCancelled Then
                If SbOutput.Length > 0 Then
                    SbOutput.AppendLine()
                End If
                SbOutput.AppendLine("Processing aborted via user command")
            Else
                If SbOutput.Length <= 0 Then
                    SbOutput.AppendLine("No duplicate abbreviations found.")
                End If
            End If

            MeInProgress.EndForm()
            MeInProgress = Nothing

            Call MyTextViewerOwner(Me, 0, 0, MMB2.ME, "Abbreviation database", "Duplicate abbreviations", SbOutput.ToString, "", 512, 0, 0)

            MeEnableMenu(True)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Locks out commands while the edit box or a progress form is open. Me_KeyDown checks
    ''' mnuClose.Enabled before closing.
    ''' </summary>
    Private Sub MeEnableMenu(ByVal BoolVal As Boolean)

        ' enable / disable menu and toolbar commands
        Try
            mnuAdd.Enabled = BoolVal
            mnuEditMenu.Enabled = BoolVal
            mnuValidate.Enabled = BoolVal
            mnuClose.Enabled = BoolVal

            Call TbButtonEnable(Toolbar1, TB(IM.EDIT), BoolVal)
            Call TbButtonEnable(Toolbar1, TB(IM.ADD), BoolVal)
            Call TbButtonEnable(Toolbar1, TB(IM.DELETE), BoolVal)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Fills and shows the edit box. NewFlag True starts blank; False loads the focused row's
    ''' record by its ID and remembers it in SaveIRec. Nothing happens when no row is focused.
    ''' </summary>
    Private Sub MeEditRecord(ByVal NewFlag As Boolean)

        Dim Abbreviation2Str, Expansion2Str As String
        Dim nAbbreviationRecord As AbbreviationRecord
        Dim S1Int, S2Int As Integer
        Dim IRecInt As Integer
        Dim Y2Int As Integer
        Dim TextStr As String

        Try
            NewRecordFlag = NewFlag ' NewFlag=true if new record, false if editing existing record

            If NewFlag = True Then ' if editing new record (not editing existing record)

                Abbreviation2Str = String.Empty
                Expansion2Str = String.Empty

            Else

                IRecInt = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
                If IRecInt <= 0 Then Exit Sub

                nAbbreviationRecord = Csds2X.AbbreviationDatabase.AbbreviationRecordRead(MASTERX.MasterEditFile, IRecInt)
                Abbreviation2Str = VB.Mid(nAbbreviationRecord.AStr, 1, nAbbreviationRecord.LenPart1)
                ' Record layout is abbreviation, tab, expansion. LenPart1 is the abbreviation
                ' length, so the expansion starts two past it. Example: "AB<tab>ALPHA BETA" has
                ' LenPart1 2 and LenAStr 13, giving start 4 and length 10.
                S1Int = nAbbreviationRecord.LenPart1 + 2
                S2Int = nAbbreviationRecord.LenAStr
                Y2Int = S2Int - S1Int + 1
                ' Without the clamp, a record holding only an abbreviation gives length -1, which
                ' Mid rejects.
                If Y2Int < 0 Then  ' Is any expansion present?
                    Y2Int = 0
                End If
                Expansion2Str = VB.Mid(nAbbreviationRecord.AStr, S1Int, Y2Int)
                SaveIRec = IRecInt

            End If

            ' MeSaveEdits compares against these to decide whether the chain and grid need
            ' updating. For a new record both are empty, and Save needs both fields non-empty, so
            ' a new record always counts as changed.
            SaveAbbreviationStr = Abbreviation2Str
            SaveExpansionStr = Expansion2Str

            MeEnableMenu(False)

            If NewFlag = True Then
                TextStr = "Enter new record"
            Else
                TextStr = "Edit record"
            End If

            With GroupBoxEdit
                .Text = TextStr
            End With

            txtExpansion.Text = Expansion2Str ' display the existing expansion

            With txtAbbreviation
                .Text = Abbreviation2Str ' display the existing abbreviation
                .MaxLength = 80
            End With

            With GroupBoxEdit
                .Visible = True
                .Refresh()
            End With
            Call SetFocusTo(txtAbbreviation)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' All edits go to ABBREV1.TMP, a copy of ABBREV1.DB, until MeTerm. ABBREV1.DB is closed first
    ''' so it can be copied. If the copy fails, the database is reopened and nothing is loaded.
    ''' </summary>
    Private Sub MeInit()

        ' open file
        ' read information from file
        ' read info into user-delineated expressions

        Const AbbrevRecLen As Integer = 96

        Try

            Dim ipform As New clsInProgress
            With ipform
                .SetCallingForm(Me)
                .FormCaption = "Csds2"
                .IpMessage = "Copying abbreviation database..."
                .CancelButtonVisible = False
                .ParentHourglassCursor = True
                .BeginForm()
            End With

            EaMsgTitle = "Edit Abbreviation Database"
            Abbrev1DbPathname = FolderAndFilename(AbbrevFolder, "ABBREV1.DB") 'issue #466
            Call Csds2X.AbbreviationDatabase.DatabaseClose()

            ' Record count from file size with fixed 96-byte records. Example: 9,600 bytes gives
            ' 100 records, and a trailing partial record is ignored.
            EaNumEntries = Convert.ToInt32(FileLen(Abbrev1DbPathname) \ AbbrevRecLen)

            Temp1Pathname = FolderAndFilename(AbbrevFolder, "ABBREV1.TMP")
            Dim LastFlag As Boolean
            Call FileRoutX.FileCopyX(Abbrev1DbPathname, Temp1Pathname, LastFlag, FileIo_ErrorLevel.WARNING)
            If LastFlag = False Then
                Call Csds2X.AbbreviationDatabase.DatabaseOpen(CS.OpenFlagEnum.NORMAL)
                ipform.EndForm()
                Exit Sub
            End If

            '-----------------------------------------------------------------------------------------------------------------
            ' Open editing file
            '-----------------------------------------------------------------------------------------------------------------

            Dim OpenErrorFlag As Boolean
            Call OpenFile(Temp1Pathname, MASTERX.MasterEditFile, 1, AbbrevRecLen, OpenErrorFlag, FileRoutX.OpenFileWarningLevelEnum.MESSAGE)
            If OpenErrorFlag Then
                ipform.EndForm()
                Exit Sub
            End If

            ' MasterInit must run after the edit file is open and before LoadData, which walks the
            ' chain.
            MASTERX.MasterInit(EaNumEntries, MASTERX.EnumMasterWhoInd.ABBREV)

            Call LoadData()

            Call XtraGridSelectByUniqueId(GridControl1, SaveIRec, 1)

            ipform.EndForm()
            ipform = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' With SaveEditsFlag, the original goes to RenameDbOrDatAsDotBu and a new file of the same
    ''' name receives the chained records in chain order, renumbered from 1. Records unlinked by
    ''' MeDelete are therefore dropped. Either way the edit file is closed and deleted, the chain
    ''' freed and the normal database reopened.
    ''' </summary>
    Private Sub MeTerm(ByVal SaveEditsFlag As Boolean)

        ' close database and save if specified

        Dim Temp1Ptr As Integer
        Dim nAbbreviationRecord As AbbreviationRecord
        Dim Fptr As Integer
        Dim NOut As Integer
        Dim ErrorFlag As Boolean
        Dim OutRec As AbbreviationRecord

        Try

            If SaveEditsFlag Then

                Dim ipform As New clsInProgress
                With ipform
                    .SetCallingForm(Me)
                    .IpMessage = "Updating abbreviation database..."
                    .CancelButtonVisible = False
                    .ParentHourglassCursor = True
                    .GaugeVisible = True
                    .GaugeMaxValue = EaNumEntries
                    .GaugeVisible = True
                    .MakeModal = True
                    .BeginForm()
                End With

                Call RenameDbOrDatAsDotBu(Abbrev1DbPathname, 1)
                Call OpenFile(Abbrev1DbPathname, Temp1Ptr, 1, 96, ErrorFlag, FileRoutX.OpenFileWarningLevelEnum.MESSAGE)

                OutRec.AStr = " " '// Init. pad to end.
                OutRec.LenAStr = 0
                OutRec.LenPart1 = 1

                If UserIsAdmin() Then
                    OutRec.UserId = -28087
                Else
                    OutRec.UserId = CurrentUserId
                End If
                NOut = 0
                Fptr = 0
                ' Stops when the next pointer is 0, the end of the chain.
                Do While MASTERX.MasterFptr(Fptr) > 0

                    ipform.TryDoEvents()

                    Fptr = MASTERX.MasterFptr(Fptr)
                    nAbbreviationRecord = Csds2X.AbbreviationDatabase.AbbreviationRecordRead(MASTERX.MasterEditFile, Fptr)

                    NOut += 1
                    Csds2X.AbbreviationDatabase.AbbreviationRecordWrite(Temp1Ptr, nAbbreviationRecord, NOut)
                    ipform.GaugeValue = NOut

                Loop

                Dim FList(0) As Integer
                FList(0) = Temp1Ptr
                FileClose(FList) ' Close OK.  Must close to reopen the database with AbbreviationDatabase.DatabaseOpen
                ipform.EndForm()
                ipform = Nothing

                ' Set only here, after the file has been rewritten.
                DatabaseModifiedFlag = True

            End If

            Dim FList2(0) As Integer
            FList2(0) = MASTERX.MasterEditFile
            FileClose(FList2) ' Close OK.  Must close to reopen the database with AbbreviationDatabase.DatabaseOpen
            Call FileDelete(Temp1Pathname, 0)
            ' Freed only after the write loop, which walks the chain.
            Call MASTERX.MasterDeallocateSpace()

            Call Csds2X.AbbreviationDatabase.DatabaseOpen(CS.OpenFlagEnum.NORMAL)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Yes saves, No discards, Cancel leaves OkayToExitFlag False so the window stays open. With no
    ''' changes it neither asks nor saves. An exception also leaves the flag False.
    ''' </summary>
    Private Sub ExitRoutine(ByRef OkayToExitFlag As Boolean)
        ' Terminate Abbreviation Database edit
        Try
            Dim SaveEditsFlag As Boolean
            OkayToExitFlag = False
            If MASTERX.MasterModifiedFlag = True Then ' if there have been changes to the database
                Dim Response As MsgBoxResult
                Response = MyMsgBox2("Save changes to abbreviation database?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, EaMsgTitle, MMB2.ME, 16640, 0, 0, "", "", "")
                If Response = MsgBoxResult.Cancel Then
                    ' User gets another chance
                    Exit Sub
                End If

                If Response = MsgBoxResult.Yes Then ' if user wants to save changes to the database
                    SaveEditsFlag = True
                Else
                    SaveEditsFlag = False
                End If

            Else
                SaveEditsFlag = False
            End If

            Call MeTerm(SaveEditsFlag) ' save changes if SaveEditsFlag is true and close files
            OkayToExitFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdCancelEdits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelEdits.Click
        MeCancelEdits()
    End Sub

    Private Sub MeCancelEdits()

        With GroupBoxEdit
            .Visible = False ' hide text boxes
        End With

        MeEnableMenu(True)
        Call SetFocusTo(GridControl1)
    End Sub

    Private Sub cmdSaveEdits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveEdits.Click
        MeSaveEdits()
    End Sub

    ''' <summary>
    ''' The record is written to the edit file, and the database is marked modified, even when
    ''' nothing changed. The chain and grid are touched only when the abbreviation or expansion
    ''' differs.
    ''' </summary>
    Private Sub MeSaveEdits()
        ' Save the edits to the database

        Dim Abbreviation1Str, Expansion1Str, CurrentStr As String
        Dim NewPointer As Integer
        Dim nAbbrey As AbbreviationRecord

        Try

            ' Trimmed to match UpdateSaveButton, which enables Save only when both trimmed fields
            ' are non-empty.
            Abbreviation1Str = txtAbbreviation.Text.Trim ' don't use passed abbreviation
            Expansion1Str = txtExpansion.Text.Trim

            CurrentStr = Abbreviation1Str & vbTab & Expansion1Str

            With nAbbrey

                .AStr = CurrentStr
                .LenPart1 = Convert.ToInt16(Abbreviation1Str.Length)
                .LenAStr = Convert.ToInt16(CurrentStr.Length)

                If UserIsAdmin() Then
                    .UserId = -28087
                Else
                    .UserId = CurrentUserId
                End If

            End With

            ' Add record to database

            If NewRecordFlag Then ' NewRecordFlag=true if new record, false if editing existing record

                NewPointer = MASTERX.MasterGetNewPointer() ' get new pointer

            Else

                NewPointer = SaveIRec ' Existing record. pOinter provided(s) in IRec variable.

            End If

            Call Csds2X.AbbreviationDatabase.AbbreviationRecordWrite(MASTERX.MasterEditFile, nAbbrey, NewPointer) ' write record to database
            MASTERX.MasterModifiedFlag = True

            ' update the sorted chain if it is a new record or there has been a change to the abbreviation

            If (Abbreviation1Str <> SaveAbbreviationStr) Or (Expansion1Str <> SaveExpansionStr) Then

                If NewRecordFlag = False Then ' if record is being edited
                    MASTERX.MasterDelete(NewPointer) ' delete old abbreviation
                    EaNumEntries -= 1
                End If

                Call MASTERX.MasterInsert(NewPointer) ' insert new one
                EaNumEntries += 1

                ' Stops AfterNavigate from reacting to row events raised while the table changes;
                ' it is called once at the end instead.
                GridUpdateIpFlag = True
                Dim NewRow As DataRow
                If NewRecordFlag Then
                    With GridDataTable
                        NewRow = .NewRow
                        NewRow(FIELDNAME_IREC) = NewPointer
                        NewRow(FIELDNAME_USER) = UserNameFromUserId(nAbbrey.UserId, 0)
                        NewRow(FIELDNAME_ABBREVIATION) = Abbreviation1Str
                        NewRow(FIELDNAME_EXPANSION) = Expansion1Str
                        .Rows.Add(NewRow)
                    End With
                Else
                    With GridDataTable
                        ' Rows.Find needs ID as the table's primary key, the key name passed to
                        ' XtraGridCreateFromGridInfo in GridInit.
                        NewRow = .Rows.Find(NewPointer)
                        If NewRow Is Nothing Then
                            MyMsgBoxExclamation("Unable to find IRec=" & NewPointer & " in dataset")
                        Else
                            NewRow.BeginEdit()
                            NewRow(FIELDNAME_USER) = UserNameFromUserId(nAbbrey.UserId, 0)
                            NewRow(FIELDNAME_ABBREVIATION) = Abbreviation1Str
                            NewRow(FIELDNAME_EXPANSION) = Expansion1Str
                            NewRow.EndEdit()
                        End If
                    End With
                End If
                GridUpdateIpFlag = False

                Call XtraGridSelectByUniqueId(GridControl1, NewPointer, 1)
                Call AfterNavigate()

            End If

            With GroupBoxEdit
                .Visible = False ' hide text boxes
            End With

            MeEnableMenu(True)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Call SetFocusTo(GridControl1)
    End Sub

    ''' <summary>
    ''' Data is loaded on the first activation, not in Load, so the window is shown while the
    ''' database is copied. ThisFormFtt stops later activations from reloading.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown

        Try

            If ThisFormFtt Then

                ThisFormFtt = False
                Call FormPropertiesRestoreNew(Me, Me.Name, 0)
                Call MeInit()
                Call MeResize()
                Call SetFocusTo(GridControl1)

            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' KeyPreview is on, so these keys reach the form before the focused control.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            Select Case e.KeyCode

                Case Keys.Escape

                    If GroupBoxEdit.Visible Then

                        e.Handled = True
                        MeCancelEdits()

                    Else

                        If mnuClose.Enabled Then

                            ' No confirmation when there are unsaved changes, because FormClosing
                            ' then asks whether to save.
                            If MASTERX.MasterModifiedFlag = False Then

                                Dim TextStr As String
                                TextStr = "Close 'Edit Abbreviation Database' window?"
                                Dim ResultVar As MsgBoxResult
                                ResultVar = MyMsgBox2(TextStr, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Confirm Close", MMB2.ME, 0, 0, 0, "", "", "")
                                If ResultVar <> MsgBoxResult.Yes Then
                                    Exit Sub
                                End If

                            End If

                            e.Handled = True
                            Me.Close()

                        End If

                    End If

                Case Keys.Delete

                    ' Only when the grid has focus, so Delete inside a text box still edits text.
                    If Me.ActiveControl Is GridControl1 Then
                        If Not GroupBoxEdit.Visible Then
                            e.Handled = True
                            MeDelete()
                        End If
                    End If

            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ThisFormFtt = True
            DatabaseModifiedFlag = False

            Call UseMainIcon(Me)
            ' Abbreviations are forced to upper case, which the upper-cased lookup in
            ' AbbrevExpandAbbrev depends on.
            txtAbbreviation.CharacterCasing = CharacterCasing.Upper
            txtAbbreviation.Text = String.Empty
            txtExpansion.Text = String.Empty
            GroupBoxEdit.Text = String.Empty

            Call ButtonSetPicture(cmdSaveEdits, 16, 0)
            GroupBoxEdit.Visible = False

            ' Must precede MeEnableMenu, which uses the toolbar ids that ToolbarInitialize puts in
            ' TB.
            Call ToolbarInitialize()

            Call GridInit()

            Call MeEnableMenu(True)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            ' Closing is refused while the edit box is open, so an edit in progress is neither
            ' lost nor saved.
            If Not GroupBoxEdit.Visible Then
                ' can leave window if box is not showing
                Dim OkayToExitFlag As Boolean
                Call ExitRoutine(OkayToExitFlag)
                If Not OkayToExitFlag Then
                    e.Cancel = True
                    Exit Sub
                End If

            Else

                ' can't leave window if box is showing
                Dim TextStr As String
                TextStr = "Please finish editing the current record before closing the window" & vbCrLf & vbCrLf & _
                    "(press the 'Save Edits' or 'Cancel' button)"
                MyMsgBoxOk(TextStr)
                e.Cancel = True

            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Pins GroupBoxEdit 16 pixels above the bottom and fits the grid between the toolbar and the
    ''' box, 8 pixels in from each side. Example: a scaled height of 549 with a 177-high box puts
    ''' the box top at 356.
    ''' </summary>
    Private Sub MeResize()

        Const ToolbarLeftInt As Integer = 8
        Const FormHInt As Integer = 266
        Const FormWInt As Integer = 581

        Dim WidthInt As Integer
        Dim HeightInt As Integer
        Dim TopInt As Integer
        Dim LeftInt As Integer

        Try

            Call GetScaleWidthHeight(Me, WidthInt, FormWInt, HeightInt, FormHInt)

            Call ToolbarMove(Toolbar1, ToolbarLeftInt, MainMenu1.Top + MainMenu1.Height, -1)

            TopInt = HeightInt - GroupBoxEdit.Height - 16
            GroupBoxEdit.Top = TopInt

            LeftInt = 8
            TopInt = (Toolbar1.Top + Toolbar1.Height) + 8
            WidthInt = WidthInt - 2 * LeftInt
            HeightInt = GroupBoxEdit.Top - TopInt - 16
            GridControl1.SetBounds(LeftInt, TopInt, WidthInt, HeightInt)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            ' Same GRID_SAVE key that GridInit reads back.
            XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            Call FormPropertiesSaveNew(Me, Me.Name)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        MeEditRecord(True)
    End Sub

    Private Sub mnuCheckParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCheckParse.Click
        MeCheckAgainstParseDb()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        MeDelete()
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        EditCurrent()
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub mnuFindDup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindDup.Click
        MeFindDuplicates()
    End Sub

    Private Sub UpdateSaveButton()
        With cmdSaveEdits
            .Enabled = txtAbbreviation.Text.Trim.Length > 0 AndAlso txtExpansion.Text.Trim.Length > 0
        End With
    End Sub

#Region "Toolbar"
    ''' <summary>
    ''' Holds the id given to each toolbar button, indexed by IM; IM.dimension sizes the array.
    ''' Toolbar1_ItemClicked matches a clicked item's Tag against these ids.
    ''' </summary>
    Dim TB(IM.dimension) As Integer

    Private Sub ToolbarInitialize()

        ' Initialize toolbar

        Try

            TbInit(Toolbar1, MainX.MasterImageList, TB)
            TbAddWithMenu(Toolbar1, TB(IM.ADD), 70, "New record  (Ctrl+N)", mnuAdd)
            TbAddWithMenu(Toolbar1, TB(IM.EDIT), 8, "Edit selected record  (Ctrl+E)", mnuEdit)
            TbAddWithMenu(Toolbar1, TB(IM.DELETE), 56, "Delete selected record  (Ctrl+D)", mnuDelete)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid", mnuGridCustomize)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(IM.HELP), 232, "Help - Edit Abbreviation Database", mnuAbout)
            TbButtonStyle(Toolbar1, TB(IM.HELP), "Help", 65)

            ' minimize toolbar width
            TbMinimizeWidth(Toolbar1, False)

            ' set menu icons
            MenuSetIcon(mnuClose, 117)

            MenuSetIcon(mnuEdit2, 8)
            MenuSetIcon(mnuDelete2, 56)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked

        ' Ignores a click that arrives while an earlier click is still being handled.
        Static ThisFormfToolBarItemClickedInProgress As Boolean = False

        If Not ThisFormfToolBarItemClickedInProgress Then
            ThisFormfToolBarItemClickedInProgress = True
            Select Case VB.Val(eventArgs.ClickedItem.Tag)

                Case Is = TB(IM.ADD)

                    MeEditRecord(True)

                Case Is = TB(IM.EDIT)

                    EditCurrent() ' edit the current record

                Case Is = TB(IM.DELETE)

                    MeDelete()

                Case Is = TB(IM.GRID_CUSTOMIZE)

                    MeGridCustomize()

                Case Is = TB(IM.HELP)

                    MeHelp()

            End Select
            ThisFormfToolBarItemClickedInProgress = False
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Deletes the focused record after confirmation; a record with an empty expansion is deleted
    ''' without asking. The record is only unlinked from the chain, and MeTerm leaves it out when
    ''' saving.
    ''' </summary>
    Private Sub MeDelete()

        Dim IRecInt As Integer
        Dim nAbbreviationRecord As AbbreviationRecord
        Dim S1Int, S2Int As Integer
        Dim Y2Int As Integer
        Dim TextStr As String

        Try

            IRecInt = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            If IRecInt <= 0 Then Exit Sub

            ' Ask the user if he/she wants to delete the record

            nAbbreviationRecord = Csds2X.AbbreviationDatabase.AbbreviationRecordRead(MASTERX.MasterEditFile, IRecInt) ' get record at IRecInt
            S1Int = nAbbreviationRecord.LenPart1 + 2
            S2Int = nAbbreviationRecord.LenAStr
            Y2Int = S2Int - S1Int + 1
            If Y2Int < 0 Then ' Is any expansion present?
                Y2Int = 0
            End If

            TextStr = Mid(nAbbreviationRecord.AStr, 1, nAbbreviationRecord.LenPart1) & _
                "  ==>  " & _
                Mid(nAbbreviationRecord.AStr, S1Int, Y2Int) & _
                vbCrLf & _
                vbCrLf & _
                "Delete this record?"

            If Y2Int <= 0 OrElse ConfirmDelete(TextStr, MMB2.ME, 4098, "", 0, "") Then

                ' delete the record
                Call MASTERX.MasterDelete(IRecInt)

                ' Remove record from grid and data table
                XtraGridDataTableRemoveOnlySelectedRow(GridControl1, GridDataTable)

                ' remove record from the current index
                EaNumEntries -= 1

            End If

            Call SetFocusTo(GridControl1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub EditCurrent()

        ' EDIT the current pointer
        Call MeEditRecord(False)
        Exit Sub

    End Sub
#Region "Grid"

    Private Sub GridInit()

        Try

            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                .ColumnAdd(FIELDNAME_ABBREVIATION, 133, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_EXPANSION, 466, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_USER, 93, 1, "", 2, "")
                .ColumnAdd(FIELDNAME_IREC, 66, -1, "", 129, "Rec")
            End With

            Call XtraGridInitGridView(GridControl1, GRID_SAVE, 577, 3)
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_IREC)
            Call XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_ABBREVIATION, XtraGridSort.Ascending)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the chain and refocuses the previously focused row by ID. The next
    ''' pointer is taken before the record is read; the loop ends at pointer 0.
    ''' </summary>
    Private Sub LoadData()

        Dim AbbrevStr As String
        Dim nAbbreviationRecord As AbbreviationRecord
        Dim Z_RIX As Integer
        Dim DataRow As DataRow
        Dim ExpansionStr As String
        Dim Col1 As Integer
        Dim Col2 As Integer
        Dim NCol As Integer
        Dim UserId As Short
        Dim RecordId As Integer

        Try

            ' Avoid re-entrancy
            If LoadDataIpFlag Then Exit Sub
            LoadDataIpFlag = True

            Call MousePointerX.MousePush(Me, True)
            RecordId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)

            Call XtraGridPopulateBefore(GridControl1, GridDataTable)

            Z_RIX = MASTERX.MasterFptr(0)
            Do While Z_RIX <> 0

                Dim IRecInt As Integer

                IRecInt = Z_RIX
                Z_RIX = MASTERX.MasterFptr(Z_RIX)

                nAbbreviationRecord = Csds2X.AbbreviationDatabase.AbbreviationRecordRead(MASTERX.MasterEditFile, IRecInt)
                AbbrevStr = VB.Mid(nAbbreviationRecord.AStr, 1, nAbbreviationRecord.LenPart1)
                Col1 = nAbbreviationRecord.LenPart1 + 2
                Col2 = nAbbreviationRecord.LenAStr
                NCol = Col2 - Col1 + 1
                If NCol < 0 Then
                    NCol = 0
                End If
                ExpansionStr = VB.Mid(nAbbreviationRecord.AStr, Col1, NCol)
                UserId = nAbbreviationRecord.UserId
                With GridDataTable
                    DataRow = .NewRow()
                    DataRow(FIELDNAME_IREC) = IRecInt
                    DataRow(FIELDNAME_USER) = UserNameFromUserId(UserId, 0)
                    DataRow(FIELDNAME_ABBREVIATION) = AbbrevStr
                    DataRow(FIELDNAME_EXPANSION) = ExpansionStr
                    .Rows.Add(DataRow)
                End With

            Loop
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            Call XtraGridSelectByUniqueId(GridControl1, RecordId, 1)
            AfterNavigate()

            Call MousePointerX.MousePop(Me)
            LoadDataIpFlag = False


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Edit and Delete are enabled only while at least one row is selected. Skipped while
    ''' MeSaveEdits is changing the table.
    ''' </summary>
    Private Sub AfterNavigate()
        ' Update before or after the focus rectangle moves on some event
        Try

            If GridUpdateIpFlag Then Exit Sub
            Dim MoreThanZeroRecordsFlag As Boolean
            MoreThanZeroRecordsFlag = (XtraGridSelectedCount(GridControl1) > 0)
            Call TbButtonEnable(Toolbar1, TB(IM.EDIT), MoreThanZeroRecordsFlag)
            mnuEdit.Enabled = MoreThanZeroRecordsFlag
            mnuEdit2.Enabled = MoreThanZeroRecordsFlag
            Call TbButtonEnable(Toolbar1, TB(IM.DELETE), MoreThanZeroRecordsFlag)
            mnuDelete.Enabled = MoreThanZeroRecordsFlag
            mnuDelete2.Enabled = MoreThanZeroRecordsFlag

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub GridControl1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
        If LoadDataIpFlag Then Exit Sub
        If Not XtraGridDoubleClickOkay(GridControl1) Then Exit Sub
        Call EditCurrent()
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Call AfterNavigate()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        Call AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        Call AfterNavigate()
    End Sub

#End Region

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call MeResize()
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        MeGridCustomize()
    End Sub

    Private Sub MeGridCustomize()
        Call XtraGridCustomize(GridControl1, MeGridInfo, "Edit Abbreviation Database", OutputFolder)
    End Sub

    Private Sub GridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.DoubleClick
        ' Edit the current_index pointer
        If Not XtraGridDoubleClickOkay(GridControl1) Then Exit Sub
        ' Keeps a double-click from reloading the box over an edit in progress.
        If GroupBoxEdit.Visible Then Exit Sub
        Call MeEditRecord(False)
    End Sub

    Private Sub txtAbbreviation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAbbreviation.TextChanged
        UpdateSaveButton()
    End Sub

    Private Sub txtExpansion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExpansion.TextChanged
        UpdateSaveButton()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        MeHelp()
    End Sub

#Region " Context Menu "

    Private Sub mnuDelete2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete2.Click
        Call MeDelete()
    End Sub

    Private Sub mnuEdit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit2.Click
        Call EditCurrent()
    End Sub

#End Region

    Private Sub MeHelp()
        HelpDatabase.ShowUniqueId(295, 0) ' abbreviation
    End Sub

End Class
