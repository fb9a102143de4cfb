Option Strict Off
Option Explicit On
''' <summary>
''' Import dialog. The source type and option flags are read from the registry on Load and written
''' back on FormClosed. While an import runs, the Import button is hidden, and FormClosing relies on
''' that to refuse closing.
''' </summary>
Friend Class frmSeqImport

    '--------------------------------------------------------
    Private Const REG_IMPORT_TYPE As String = "SeqImportType"
    Private Const REG_ADD_TO_PRINT_LIST_FLAG As String = "SeqImportAddToPrintListFlag"
    Private Const REG_PROOFREAD_FLAG As String = "SeqImportProofreadFlag"
    Private Const REG_IGNORE_PARSE_PROBLEMS_FLAG As String = "SeqImportIgnoreParseProblemsFlag"
    Private Const REG_SKIP_DUPLICATES_FLAG As String = "SeqImportSkipDuplicatesFlag"
    Private Const REG_DESTINATION_DATABASE_NAME As String = "SeqImportDestDbName"

    ''' <summary>
    ''' Reset to False by StartImport before each run. Set only by QueryAbort.
    ''' </summary>
    Public CancelImportFlag As Boolean
    Private ListExistsFlag As Boolean

    Private ThisFormFtt As Boolean = True

    Private SeqImportType As Integer
    Private DestDbName As String

    Private TodayDay As Short
    Private TodayMonth As Short
    Private TodayYear As Short

    Private LocalListName As String = String.Empty

    Private CurrentSeqDatabase As New clsSeqDatabase

    ''' <summary>
    ''' The dimension member must stay last. The array declared with it as its upper bound has one
    ''' slot per button plus one. New buttons go before dimension.
    ''' </summary>
    Private Enum IT
        BROWSE
        VIEW
        CLEAR
        dimension
    End Enum
    ''' <summary>
    ''' These entries are compared with the clicked item's Tag in ToolbarSource_ButtonClick, so each
    ''' must be distinct.
    ''' </summary>
    Dim TT(IT.dimension) As Integer

    Private Enum ID
        [NEW]
        PROPERTIES
        dimension
    End Enum
    Dim TD(ID.dimension) As Integer

    Private Enum IL
        [NEW]
        VIEW
        CLEAR_USE
        dimension
    End Enum
    Dim TL(IL.dimension) As Integer

    '--------------------------------------------------------
    Private Sub DisableControls()
        Try
            txtSourcePathname.Enabled = False

            comboDestDbName.Enabled = False
            comboListName.Enabled = False

            cmdWebSeqDb.Visible = False
            ' Hide the Import button rather than disable it. Me_FormClosing reads
            ' cmdImport.Visible as the "import running" test, so the two must stay in step.
            cmdImport.Visible = False
            cmdClose.Visible = False
            RichTextBox1.Visible = True

            GroupBoxSource.Enabled = False
            cmdAbortImporting.Visible = True

            lblNAdded.Visible = True
            lblNAddedHeader.Visible = True

            TbButtonEnable(ToolbarSource, TT(IT.VIEW), False)
            TbButtonEnable(ToolbarSource, TT(IT.CLEAR), False)
            TbButtonEnable(ToolbarSource, TT(IT.BROWSE), False)

            TbButtonEnable(ToolbarDestination, TD(ID.[NEW]), False)
            TbButtonEnable(ToolbarDestination, TD(ID.PROPERTIES), False)

            chkAddToPrintList.Enabled = False
            chkProofread.Enabled = False
            chkIgnoreParseProblems.Enabled = False
            chkSkipDuplicates.Enabled = False

            TbButtonEnable(ToolbarList, TL(IL.VIEW), False)
            TbButtonEnable(ToolbarList, TL(IL.[NEW]), False)
            TbButtonEnable(ToolbarList, TL(IL.CLEAR_USE), False)

            cmdUndoLastImport.Visible = False
            cmdViewSeqFirst.Visible = False
            cmdViewSeqLast.Visible = False
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Leaves import mode. Button states follow the current source text, destination text, list
    ''' selection and UndoSeqAllowedFlag.
    ''' </summary>
    Private Sub EnableControls()

        Try
            txtSourcePathname.Enabled = True

            comboDestDbName.Enabled = True
            comboListName.Enabled = True
            ' The web database button is shown only when PrivateMenusVisible is set.
            cmdWebSeqDb.Visible = PrivateMenusVisible
            cmdImport.Visible = True
            cmdImport.Enabled = txtSourcePathname.Text.Trim.Length > 0
            cmdClose.Visible = True
            RichTextBox1.Visible = False

            GroupBoxSource.Enabled = True
            cmdAbortImporting.Visible = False

            lblNAdded.Visible = False
            lblNAddedHeader.Visible = False

            ' View is offered only for text sources with a path entered. The same rules are
            ' repeated in txtSourcePathname_TextChanged.
            TbButtonEnable(ToolbarSource, TT(IT.VIEW), SeqImportType <> ImportFormType.DATABASE AndAlso txtSourcePathname.Text.Trim.Length > 0)

            TbButtonEnable(ToolbarSource, TT(IT.CLEAR), txtSourcePathname.Text.Trim.Length > 0)
            TbButtonEnable(ToolbarSource, TT(IT.BROWSE), True)

            TbButtonEnable(ToolbarDestination, TD(ID.[NEW]), True)
            TbButtonEnable(ToolbarDestination, TD(ID.PROPERTIES), comboDestDbName.Text.Trim.Length > 0)

            chkAddToPrintList.Enabled = True
            chkProofread.Enabled = True
            chkIgnoreParseProblems.Enabled = True
            chkSkipDuplicates.Enabled = True

            TbButtonEnable(ToolbarList, TL(IL.VIEW), ListExistsFlag)
            TbButtonEnable(ToolbarList, TL(IL.[NEW]), True)
            TbButtonEnable(ToolbarList, TL(IL.CLEAR_USE), ListExistsFlag)

            ' Undo and both View buttons use the undo database name and indices, so all three are
            ' tied to UndoSeqAllowedFlag.
            With cmdUndoLastImport
                .Enabled = UndoSeqAllowedFlag
                .Visible = True
            End With
            With cmdViewSeqFirst
                .Enabled = UndoSeqAllowedFlag
                .Visible = True
            End With
            With cmdViewSeqLast
                .Enabled = UndoSeqAllowedFlag
                .Visible = True
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '--------------------------------------------------------
    Private Sub chkAddToPrintList_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAddToPrintList.CheckStateChanged
        ' The option check boxes update their shared flags immediately. The flags are written to
        ' the registry on close.
        SeqImportAddToPrintListFlag = CheckBoxIsChecked(chkAddToPrintList)
    End Sub

    Private Sub chkIgnoreParseProblems_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIgnoreParseProblems.CheckStateChanged
        SeqImportIgnoreParseProblemsFlag = CheckBoxIsChecked(chkIgnoreParseProblems)
    End Sub

    Private Sub chkSkipDuplicates_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSkipDuplicates.CheckStateChanged
        SeqImportSkipDuplicatesFlag = CheckBoxIsChecked(chkSkipDuplicates)
    End Sub

    Private Sub cmdAbortImporting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAbortImporting.Click
        QueryAbort()
    End Sub

    '--------------------------------------------------------
    Private Sub SourceBrowse()
        Try
            Dim Filetype As String
            Dim MyDefaultExtIndex As Integer
            Dim MyDescription As String
            If optSeqDb.Checked Then
                MyDescription = "sequence database"
                Filetype = "Sequence Databases (*.SEQ;*.SeqMdb)|*.SEQ;*.SeqMdb"
                MyDefaultExtIndex = 1
            Else
                MyDescription = "file"
                Filetype = ""
                MyDefaultExtIndex = 1
            End If
            ' Paths are kept in upper case here and when the text box loses focus.
            Dim inputpath As String = txtSourcePathname.Text.Trim.ToUpper
            Dim IsDialogFlag, SuccessFlag As Boolean
            GetInputPathname("Source " & MyDescription, inputpath, Filetype, MyDefaultExtIndex, IsDialogFlag, SuccessFlag, 0)

            If IsDialogFlag Then
                ' This prevents a double Text_changed event call
                txtSourcePathname.Text = inputpath
                ' The record count label is otherwise refreshed only on KeyUp, which setting Text
                ' from code does not raise.
                UpdateSourcePathname()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub
    Private Sub DestinationNew()
        Dim MyDestDbName As String = String.Empty
        Dim Success, FoundFlag As Boolean
        Try
            SeqDatabaseCreate(MyDestDbName, Success, 0)
            If Not Success Then Exit Sub

            ' Refill, then reselect by name, so a new or renamed database stays selected.
            SeqDatabaseList.FillComboBox(comboDestDbName, 1)
            ComboBoxSetListIndexByItem(comboDestDbName, MyDestDbName, FoundFlag, 14)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub DestinationProperties()
        Try
            Dim ListIndex As Integer = comboDestDbName.SelectedIndex
            If ListIndex < 0 Or ListIndex > comboDestDbName.Items.Count - 1 Then
                Dim msg As String = "Destination database not specified"
                MyMsgBox2NoReturn(msg, MsgBoxStyle.Exclamation, "Import Sequences", MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            ' The combo item text is cut at the first left parenthesis before it is used as a
            ' database name.
            Dim MyDestDbName As String = RemoveLeftParenAndBeyond(ComboBoxGetSelectedItemText(comboDestDbName))
            Dim Success, FoundFlag As Boolean
            SeqDatabasePropertiesOwner(Me, MyDestDbName, Success)
            If Not Success Then Exit Sub

            SeqDatabaseList.FillComboBox(comboDestDbName, 1)
            ComboBoxSetListIndexByItem(comboDestDbName, MyDestDbName, FoundFlag, 14)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '--------------------------------------------------------
    Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
        StartImport()
    End Sub

    ''' <summary>
    ''' Order matters. The destination is opened and its EndSeqIndex read before importing, then
    ''' read again afterwards, so the new records can be identified and removed if the import
    ''' reports an error. Every path, including exceptions and early GoTo exits, reaches exit_sub,
    ''' so the controls are always re-enabled.
    ''' </summary>
    Private Sub StartImport()
        Try
            Dim SourcePathname As String = txtSourcePathname.Text.Trim

            Dim ReturnedErrorFlag As Boolean
            Dim Msg As String
            Dim StartSeqIndex, EndSeqIndex As Integer

            If Not ValidInputPathname("Source", SourcePathname, 0) Then
                SetFocusTo(txtSourcePathname)
                GoTo exit_sub
            End If
            ' An id of -1 or below means no destination is selected.
            If ComboBoxGetSelectedItemId(comboDestDbName) <= -1 Then
                Msg = "Destination database not specified"
                MyMsgBox2NoReturn(Msg, MsgBoxStyle.Exclamation, "Import Sequences", MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                GoTo exit_sub
            End If

            DestDbName = RemoveLeftParenAndBeyond(ComboBoxGetSelectedItemText(comboDestDbName))
            ' Set before the import runs, so it keeps this destination even if the import later
            ' fails.
            DefaultSeqDatabaseName = DestDbName

            Select Case SeqImportType
                ' Database sources skip the extension check. Text sources refuse .SEQ and .SeqMdb
                ' files.
                Case ImportFormType.DATABASE
                Case Else
                    'Only allow text files as source
                    Dim FileExtension As String = GetFileExtension(SourcePathname, True).ToUpper
                    Select Case FileExtension.ToUpper
                        Case ".SEQ".ToUpper, ".SeqMdb".ToUpper
                            MsgBox(SourcePathname & vbCrLf & vbCrLf & "Source file is not a text file")
                            GoTo exit_sub
                    End Select
            End Select

            ' Every exit from here on goes through exit_sub, which runs EnableControls.
            DisableControls()

            lblNAdded.Text = "0"
            RichTextBox1.Text = ""
            CancelImportFlag = False

            Dim MyErrorNumber As EnumSeqIoError
            CurrentSeqDatabase.DatabaseOpen(DestDbName, 1, MyErrorNumber)
            ' A failed open returns without a message of its own. The controls are restored at
            ' exit_sub.
            If MyErrorNumber <> EnumSeqIoError.SUCCESS Then GoTo exit_sub

            Dim FirstRec As DatabaseCsdsX.SeqFirstRecord = CurrentSeqDatabase.FirstRecGet(0, MyErrorNumber)
            If MyErrorNumber <> EnumSeqIoError.SUCCESS Then GoTo exit_sub

            ' First index this run will append. For example, if EndSeqIndex is 120, new sequences
            ' start at 121; if it is 135 after the import, records 121 through 135 belong to this
            ' run.
            StartSeqIndex = FirstRec.EndSeqIndex + 1

            Dim ListName As String = ComboBoxGetSelectedItemText(comboListName)
            If ListName = "<none>" Then ListName = ""

            Select Case SeqImportType
                Case ImportFormType.DATABASE
                    SeqImportFromDatabase(ImportFormCalledByTypeX.FORM_CONTROL, Me, CurrentSeqDatabase, SourcePathname, ListName, ReturnedErrorFlag)
                Case ImportFormType.TEXT_AT_SIGN, ImportFormType.TEXT_BLANK_LINE, ImportFormType.SD_PROGRAM
                    SeqImportReturnedSourceDbName = "" ' Not Used
                    SeqImportReturnedSourceStartIndex = -1 ' Not Used
                    SeqImportReturnedDestDbName = "" ' Not Used
                    SeqImportReturnedDestStartIndex = -1 ' Not Used
                    SeqImportFromTextFile(ImportFormCalledByTypeX.FORM_CONTROL, Me _
                                          , CurrentSeqDatabase, SeqImportType, SourcePathname, ListName, ReturnedErrorFlag)
                Case Else
                    MsgBox("Unknown SeqImportType = " & SeqImportType)
                    GoTo exit_sub
            End Select

            FirstRec = CurrentSeqDatabase.FirstRecGet(0, MyErrorNumber)
            EndSeqIndex = FirstRec.EndSeqIndex

            ' Closed before MeUndo, which opens the database through its own instance.
            CurrentSeqDatabase.DatabaseClose()

            If ReturnedErrorFlag Then
                ' When nothing was appended, EndSeqIndex stays below StartSeqIndex (for example
                ' 120 < 121), so there is nothing to remove.
                If EndSeqIndex >= StartSeqIndex Then
                    MeUndo(DestDbName, StartSeqIndex, EndSeqIndex)
                End If
                SeqImportReturnedSourceDbName = ""
                SeqImportReturnedSourceStartIndex = -1
                SeqImportReturnedDestDbName = ""
                SeqImportReturnedDestStartIndex = -1
                If CancelImportFlag Then
                    Msg = "No sequences imported."
                    MyMsgBox2NoReturn(Msg, MsgBoxStyle.Information, "Import Sequences", MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                    GoTo exit_sub
                End If
            Else
                ' Success path. The print list is told about the changes once, after the whole
                ' batch.
                cmdAbortImporting.Visible = False
                GroupBoxSource.Enabled = True
                SeqPrintList.AfterMultipleChanges()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
exit_sub:
        CurrentSeqDatabase.DatabaseClose()
        EnableControls()
    End Sub

    Private Sub SourceView()
        Try
            Dim SourcePathname As String = txtSourcePathname.Text.Trim
            If Not ValidInputPathname("Source", SourcePathname, 0) Then
                SetFocusTo(txtSourcePathname)
                Exit Sub
            End If

            ShellDocument(SourcePathname, 258)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub SourceClear()
        Try
            txtSourcePathname.Text = ""
            SetFocusTo(txtSourcePathname)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Creates an empty web choreography database in SeqFolder, named after the chosen file, and
    ''' selects it as the destination. The name must be at most 8 characters and start with "w". The
    ''' level code must follow the "w" directly. InStr is 1-based, so a result of 2 means position
    ''' two, e.g. "wpl..." gives PLV / Plus.
    ''' </summary>
    Private Sub cmdWebSeqDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWebSeqDb.Click
        Try
            Const MyTitle As String = "Downloaded ChoreoDb File"
            Dim DefaultPathname As String = String.Empty
            Dim PathnameFilter As String = ""
            Dim DefaultExtIndex As Integer = 1
            Dim SuccessFlag, CancelFlag As Boolean

            GetInputPathname(MyTitle, DefaultPathname, PathnameFilter, DefaultExtIndex, SuccessFlag, CancelFlag, 64)
            If Not SuccessFlag Then Exit Sub

            Dim WebSeqDbSourcePathname As String = DefaultPathname
            txtSourcePathname.Text = WebSeqDbSourcePathname

            ' These source settings are applied before the name checks, so they remain even if the
            ' name is rejected.
            optTextFileAtSign.Checked = True ' Just to enable
            CheckBoxSetValue(chkAddToPrintList, False)
            CheckBoxSetValue(chkProofread, True)
            CheckBoxSetValue(chkIgnoreParseProblems, True)
            CheckBoxSetValue(chkSkipDuplicates, True)
            comboListName.SelectedIndex = 0 ' <none>

            Dim WebSeqDbName As String = FilenameLessExtensionFromPathname(WebSeqDbSourcePathname).ToLower
            If WebSeqDbName.Length > 8 Then
                Dim Msg As String = "Ename > 8 chars: " & WebSeqDbName
                MyMsgBoxExclamation(Msg)
                GoTo exit_sub
            End If
            If WebSeqDbName.Substring(0, 1) <> "w" Then
                Dim Msg As String = "Web Seq Db filenames must start with a 'w'"
                MyMsgBoxExclamation(Msg)
                GoTo exit_sub
            End If

            Dim LevelStr As String = ""
            Dim LevelName As String = String.Empty
            If InStr(WebSeqDbName, "m") = 2 Then
                LevelStr = "MSV "
                LevelName = "Mainstream"
            ElseIf InStr(WebSeqDbName, "pl") = 2 Then
                LevelStr = "PLV "
                LevelName = "Plus"
            ElseIf InStr(WebSeqDbName, "a1") = 2 Then
                LevelStr = "A1V "
                LevelName = "A1"
            ElseIf InStr(WebSeqDbName, "a2") = 2 Then
                LevelStr = "A2V "
                LevelName = "A2"
            ElseIf InStr(WebSeqDbName, "c1") = 2 Then
                LevelStr = "C1V "
                LevelName = "C1"
            ElseIf InStr(WebSeqDbName, "c2") = 2 Then
                LevelStr = "C2V "
                LevelName = "C2"
            ElseIf InStr(WebSeqDbName, "c3a") = 2 Then
                LevelStr = "C3AV"
                LevelName = "C3A"
            ElseIf InStr(WebSeqDbName, "c3b") = 2 Then
                LevelStr = "C3BV"
                LevelName = "C3B"
            End If

            If LevelStr.Length = 0 Then
                Dim Msg As String = "LevelStr not found within SeqName: " & WebSeqDbName
                MyMsgBoxExclamation(Msg)
                GoTo exit_sub
            End If

            Dim SeqType As Short = 0
            Dim Description As String = SeqModuleTypeToStr(3, 2)
            Dim ModuleFrom As Short = 0
            Dim ModuleTo As Short = 0
            ' The first match wins. "scs" anywhere in the name gives type 2. "zb" or "zl" give
            ' type 4, with ModuleFrom 1 or 2 and ModuleTo 4. Otherwise the type stays 0 with the
            ' default description.
            If InStr(WebSeqDbName, "scs") > 0 Then
                SeqType = 2
                Description = "Singer"
            ElseIf InStr(WebSeqDbName, "zb") > 0 Then
                SeqType = 4
                Description = SeqModuleTypeToStr(1, 2)
                ModuleFrom = 1
                ModuleTo = 4
            ElseIf InStr(WebSeqDbName, "zl") > 0 Then
                SeqType = 4
                Description = SeqModuleTypeToStr(2, 2)
                ModuleFrom = 2
                ModuleTo = 4
            End If

            ' Any existing file of that name is deleted first, so rerunning replaces the database
            ' with an empty one.
            Dim Pathname As String = FolderAndFilename(SeqFolder, WebSeqDbName & ".SEQ".ToLower)
            FileDelete(Pathname, 0)

            Dim Success As Boolean
            FileCreate(Pathname, 0, Success)
            ' If creation fails, no first record is written, but the destination list is still
            ' refilled.
            If Success Then

                Dim SeqFirstRec As DatabaseCsdsX.SeqFirstRecord = SeqFirstRecNew()

                SeqFirstRec.Version = -511

                SeqFirstRec.OldPrevSeqIndex = -21846
                SeqFirstRec.OldStartSeqIndex = -21846
                SeqFirstRec.OldEndSeqIndex = -21846
                ' With StartSeqIndex 1 and EndSeqIndex 0 the database is empty. StartImport then
                ' computes 0 + 1, so the first import begins at index 1.
                SeqFirstRec.StartSeqIndex = 1
                SeqFirstRec.EndSeqIndex = 0
                SeqFirstRec.PrevSeqIndex = -1

                SeqFirstRec.ListName = String.Empty

                SeqFirstRec.BigHeader = WebSeqDbName
                SeqFirstRec.LittleHeader = String.Empty
                SeqFirstRec.Comments = String.Empty

                SeqFirstRec.Description = LevelName & " -- " & Description & " -- " & "Choreo Database at www.choreodb.example"

                SeqFirstRec.MaxLevel = LevelStr

                SeqFirstRec.UserId = -28014
                SeqFirstRec.AsymFlag = False
                SeqFirstRec.IntroFlag = False
                SeqFirstRec.WorkshopFlag = False
                SeqFirstRec.IgnoreThisDbFlag = False
                SeqFirstRec.SixDancer123Flag = False

                SeqFirstRec.CfsBackgroundColor = System.Drawing.Color.White

                SeqFirstRec.SeqType = SeqType
                SeqFirstRec.ModuleFrom = ModuleFrom
                SeqFirstRec.ModuleTo = ModuleTo
                SeqFirstRec.Difficulty = 2
                SeqFirstRec.HexFlag = False
                SeqFirstRec.NDancer = 8
                SeqIoRoutX.SeqDbFirstRecPut(WebSeqDbName, SeqFirstRec)
            End If

            Dim FoundFlag As Boolean
            SeqDatabaseList.FillComboBox(comboDestDbName, 1)
            ComboBoxSetListIndexByItem(comboDestDbName, WebSeqDbName, FoundFlag, 14)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
exit_sub:
    End Sub

    '--------------------------------------------------------
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' Activated fires every time the form regains focus, so this one-time setup is guarded by
        ' the flag that Load sets.
        If ThisFormFtt Then
            ThisFormFtt = False
            UpdateAfterDestChanged()
            EnableControls()
            SetFocusTo(txtSourcePathname)
        End If
    End Sub
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim FoundFlag As Boolean
        Try
            ThisFormFtt = True

            SeqImportReturnedSourceDbName = "" ' Not Used
            SeqImportReturnedSourceStartIndex = -1 ' Not Used
            SeqImportReturnedDestDbName = "" ' Not Used
            SeqImportReturnedDestStartIndex = -1 ' Not Used

            ' Undo state is reset on every load. The Undo and View buttons stay disabled until
            ' UndoSeqAllowedFlag is set again.
            SeqImportShowConfirmationFlag = True
            UndoSeqAllowedFlag = False
            UndoSeqDbName = String.Empty

            FormSetIcon(Me, 60)
            ButtonSetPicture(cmdAbortImporting, 15, 0)
            ButtonSetPicture(cmdClose, 117, 0)
            BlueOrBlackInitAll(Me, 1)

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            ComboBoxAutoIncrementEnable(comboDestDbName)
            ComboBoxAutoIncrementEnable(comboListName)

            ToolbarInitialize()

            ' Defaults apply when nothing is stored: database source and all flags True.
            SeqImportType = RegistryReadInt32(REG_IMPORT_TYPE, ImportFormType.DATABASE)
            SeqImportAddToPrintListFlag = RegistryReadBoolean(REG_ADD_TO_PRINT_LIST_FLAG, True)
            SeqImportProofreadFlag = RegistryReadBoolean(REG_PROOFREAD_FLAG, True)
            SeqImportIgnoreParseProblemsFlag = RegistryReadBoolean(REG_IGNORE_PARSE_PROBLEMS_FLAG, True)
            SeqImportSkipDuplicatesFlag = RegistryReadBoolean(REG_SKIP_DUPLICATES_FLAG, True)
            DestDbName = RegistryReadString(REG_DESTINATION_DATABASE_NAME, "")

            txtSourcePathname.Text = ""
            lblNAdded.Text = ""
            RichTextBox1.Text = "" ' Blank out

            lblSourceNRec.Text = ""

            SeqDatabaseList.FillComboBox(comboDestDbName, 1)
            ComboBoxSetListIndexByItem(comboDestDbName, DestDbName, FoundFlag, 14)

            ListDatabase.ListPopulateComboBox(comboListName, 17)
            ' Checking an option fires its CheckedChanged handler, which runs
            ' AfterSourceTypeChange and EnableControls. If the stored type matches no case, no
            ' option is checked, and StartImport later reports it as unknown.
            Select Case SeqImportType
                Case ImportFormType.DATABASE : optSeqDb.Checked = True
                Case ImportFormType.TEXT_AT_SIGN : optTextFileAtSign.Checked = True
                Case ImportFormType.TEXT_BLANK_LINE : optTextFileBlankLine.Checked = True
                Case ImportFormType.SD_PROGRAM : optSdFormat.Checked = True
            End Select
            ' Setting a check box fires its CheckStateChanged handler, which writes the same value
            ' back to the shared flag.
            CheckBoxSetValue(chkAddToPrintList, SeqImportAddToPrintListFlag)
            CheckBoxSetValue(chkProofread, SeqImportProofreadFlag)
            CheckBoxSetValue(chkIgnoreParseProblems, SeqImportIgnoreParseProblemsFlag)
            CheckBoxSetValue(chkSkipDuplicates, SeqImportSkipDuplicatesFlag)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' A hidden Import button means an import is running. In that case closing is cancelled and the
    ''' user is only asked whether to abort. The form can close once EnableControls has shown the
    ''' button again.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Const CANCEL = True
        ' Do not unload if in the process of importing sequences
        If cmdImport.Visible Then
        Else
            eventArgs.Cancel = CANCEL
            QueryAbort()
        End If
    End Sub

    ''' <summary>
    ''' Saves the settings. The destination name is taken from the combo text as the form closes,
    ''' not from the last import.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            CurrentSeqDatabase.DatabaseClose()
            CurrentSeqDatabase = Nothing

            RegistryWriteInt32(REG_IMPORT_TYPE, SeqImportType)
            RegistryWriteBoolean(REG_ADD_TO_PRINT_LIST_FLAG, SeqImportAddToPrintListFlag)
            RegistryWriteBoolean(REG_PROOFREAD_FLAG, SeqImportProofreadFlag)
            RegistryWriteBoolean(REG_IGNORE_PARSE_PROBLEMS_FLAG, SeqImportIgnoreParseProblemsFlag)
            RegistryWriteBoolean(REG_SKIP_DUPLICATES_FLAG, SeqImportSkipDuplicatesFlag)
            DestDbName = RemoveLeftParenAndBeyond(comboDestDbName.Text)
            RegistryWriteString(REG_DESTINATION_DATABASE_NAME, DestDbName)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Clears the shared reference to this form.
        FormSeqImport = Nothing
    End Sub

    '--------------------------------------------------------
    Private Sub lblSdFormat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblSdFormat.Click
        optSdFormat.Checked = True
    End Sub
    Private Sub lblTextFileAtSignHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblTextFileAtSignHelp.Click
        optTextFileAtSign.Checked = True
    End Sub
    Private Sub lblTextFileBlankLineHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblTextFileBlankLineHelp.Click
        optTextFileBlankLine.Checked = True
    End Sub

    Private Sub optSdFormat_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSdFormat.CheckedChanged
        If optSdFormat.Checked Then
            SeqImportType = ImportFormType.SD_PROGRAM
            AfterSourceTypeChange()
        End If
    End Sub
    Private Sub optSeqDb_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSeqDb.CheckedChanged
        If optSeqDb.Checked Then
            SeqImportType = ImportFormType.DATABASE
            AfterSourceTypeChange()
        End If
    End Sub
    Private Sub optTextFileAtSign_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTextFileAtSign.CheckedChanged
        If optTextFileAtSign.Checked Then
            SeqImportType = ImportFormType.TEXT_AT_SIGN
            AfterSourceTypeChange()
        End If
    End Sub
    Private Sub optTextFileBlankLine_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTextFileBlankLine.CheckedChanged
        If optTextFileBlankLine.Checked Then
            SeqImportType = ImportFormType.TEXT_BLANK_LINE
            AfterSourceTypeChange()
        End If
    End Sub

    ''' <summary>
    ''' Only database sources show a record count. It is recalculated on every key release in the
    ''' text box.
    ''' </summary>
    Private Sub UpdateSourcePathname()
        Try
            Dim s As String = txtSourcePathname.Text.Trim
            If s.Length > 0 And optSeqDb.Checked Then
                lblSourceNRec.Text = Plural(SeqDbGetNRec(s), "record", 512) & "in source database"
            Else
                lblSourceNRec.Text = ""
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub txtSourcePathname_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSourcePathname.KeyUp
        UpdateSourcePathname()
    End Sub
    Private Sub txtSourcePathname_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSourcePathname.Leave
        txtSourcePathname.Text = txtSourcePathname.Text.Trim.ToUpper
    End Sub
    '_______________________

    Public Sub QueryAbort()
        Const msg As String = "Abort import sequences?"
        Dim mChoice As MsgBoxResult = MyMsgBox2(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 _
                        , "Confirm Abort", MMB2.DOCUMENT, 1, 0, 0, "", "", "")
        If mChoice = MsgBoxResult.Yes Then
            CancelImportFlag = True
        End If
    End Sub
    ''' <summary>
    ''' Keep these rules identical to the matching lines in EnableControls.
    ''' </summary>
    Private Sub txtSourcePathname_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSourcePathname.TextChanged
        TbButtonEnable(ToolbarSource, TT(IT.VIEW), SeqImportType <> ImportFormType.DATABASE AndAlso txtSourcePathname.Text.Trim.Length > 0)
        TbButtonEnable(ToolbarSource, TT(IT.CLEAR), txtSourcePathname.Text.Trim.Length > 0)
        cmdImport.Enabled = (txtSourcePathname.Text.Trim.Length > 0)
    End Sub

    Private Sub comboDestDbName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboDestDbName.SelectedIndexChanged
        UpdateAfterDestChanged()
    End Sub
    Private Sub comboListName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboListName.SelectedIndexChanged
        Try
            LocalListName = ComboBoxGetSelectedItemText(comboListName)
            If LocalListName = "<none>" Then LocalListName = ""
            ListExistsFlag = (LocalListName.Length > 0)

            EnableControls()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Acts on LocalListName. The button is enabled only when a list is selected.
    ''' </summary>
    Private Sub ListClearUse()
        LISTROUTX.ListUseCountsClear(LocalListName, 1)
    End Sub
    Private Sub ListView()
        LISTVIEWX.ListViewList(LocalListName)
    End Sub
    Private Sub ListNew()
        Try
            Dim NewListName As String = LISTROUTX.ListCreate()
            ' An empty name means no list was created.
            If NewListName.Length <= 0 Then Exit Sub

            ListDatabase.ListPopulateComboBox(comboListName, 16)
            ComboBoxSetListIndexByItem(comboListName, NewListName)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the help label of the chosen source type and relabels the source field. SD format
    ''' hides the parse-problem and duplicate check boxes but leaves their flags unchanged.
    ''' </summary>
    Private Sub AfterSourceTypeChange()
        Try
            Select Case SeqImportType
                Case ImportFormType.DATABASE
                    lblSeqDbHelp.ForeColor = BlueOrBlackColorSelectedForeGet()
                    lblTextFileAtSignHelp.ForeColor = SystemColors.WindowText
                    lblTextFileBlankLineHelp.ForeColor = SystemColors.WindowText
                    lblSdFormat.ForeColor = SystemColors.WindowText
                    lblSourcePathnameHeader.Text = "&Source database"
                    chkIgnoreParseProblems.Visible = True
                    chkSkipDuplicates.Visible = True
                    UpdateSourcePathname()
                Case ImportFormType.TEXT_AT_SIGN
                    lblSeqDbHelp.ForeColor = SystemColors.WindowText
                    lblTextFileAtSignHelp.ForeColor = BlueOrBlackColorSelectedForeGet()
                    lblTextFileBlankLineHelp.ForeColor = SystemColors.WindowText
                    lblSdFormat.ForeColor = SystemColors.WindowText
                    lblSourcePathnameHeader.Text = "&Source file"
                    chkIgnoreParseProblems.Visible = True
                    chkSkipDuplicates.Visible = True
                    lblSourceNRec.Text = ""
                Case ImportFormType.TEXT_BLANK_LINE
                    lblSeqDbHelp.ForeColor = SystemColors.WindowText
                    lblTextFileAtSignHelp.ForeColor = SystemColors.WindowText
                    lblTextFileBlankLineHelp.ForeColor = BlueOrBlackColorSelectedForeGet()
                    lblSdFormat.ForeColor = SystemColors.WindowText
                    lblSourcePathnameHeader.Text = "&Source file"
                    chkIgnoreParseProblems.Visible = True
                    chkSkipDuplicates.Visible = True
                    lblSourceNRec.Text = ""
                Case ImportFormType.SD_PROGRAM
                    lblSeqDbHelp.ForeColor = SystemColors.WindowText
                    lblTextFileAtSignHelp.ForeColor = SystemColors.WindowText
                    lblTextFileBlankLineHelp.ForeColor = SystemColors.WindowText
                    lblSdFormat.ForeColor = BlueOrBlackColorSelectedForeGet()
                    lblSourcePathnameHeader.Text = "&Source file"
                    chkIgnoreParseProblems.Visible = False
                    chkSkipDuplicates.Visible = False
                    lblSourceNRec.Text = ""
            End Select
            EnableControls()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Properties needs a destination name in the combo text.
    ''' </summary>
    Private Sub UpdateAfterDestChanged()
        TbButtonEnable(ToolbarDestination, TD(ID.PROPERTIES), comboDestDbName.Text.Trim.Length > 0)
    End Sub

    ''' <summary>
    ''' Buttons appear in the order they are added here, which need not match the enum order (the
    ''' list toolbar adds New before View).
    ''' </summary>
    Private Sub ToolbarInitialize()
        Try
            TbInit(ToolbarSource, MasterImageList, TT)
            TbAdd(ToolbarSource, TT(IT.BROWSE), 2, "Browse")
            TbAdd(ToolbarSource, TT(IT.VIEW), 124, "View")
            TbAdd(ToolbarSource, TT(IT.CLEAR), 32, "Clear")
            TbMinimizeWidth(ToolbarSource, False)

            TbInit(ToolbarDestination, MasterImageList, TD)
            TbAdd(ToolbarDestination, TD(ID.[NEW]), 70, "New")
            TbAdd(ToolbarDestination, TD(ID.PROPERTIES), 46, "Properties")
            TbMinimizeWidth(ToolbarDestination, False)

            TbInit(ToolbarList, MasterImageList, TL)
            TbAdd(ToolbarList, TL(IL.[NEW]), 70, "New")
            TbAdd(ToolbarList, TL(IL.VIEW), 124, "View")
            TbAdd(ToolbarList, TL(IL.CLEAR_USE), 190, "Clear use counts")
            TbMinimizeWidth(ToolbarList, False)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarSource_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As ToolStripItemClickedEventArgs) Handles ToolbarSource.ItemClicked
        ' Static guard. A second click that arrives while this handler is still running, for
        ' example during a dialog it opened, is ignored.
        Static QueryUnloadActive As Boolean = False

        If QueryUnloadActive Then Exit Sub
        QueryUnloadActive = True

        ' Val turns the Tag into a Double, which is compared with the Integer entries of the tag
        ' array.
        Dim ItemVal As Double = Val(eventArgs.ClickedItem.Tag)
        Select Case ItemVal
            Case TT(IT.BROWSE) : SourceBrowse()
            Case TT(IT.VIEW) : SourceView()
            Case TT(IT.CLEAR) : SourceClear()
        End Select

        QueryUnloadActive = False
    End Sub

    Private Sub ToolbarDestination_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As ToolStripItemClickedEventArgs) Handles ToolbarDestination.ItemClicked
        Static QueryUnloadActive As Boolean = False

        If QueryUnloadActive Then Exit Sub
        QueryUnloadActive = True

        Dim ItemVal As Double = Val(eventArgs.ClickedItem.Tag)
        Select Case ItemVal
            Case TD(ID.[NEW]) : DestinationNew()
            Case TD(ID.PROPERTIES) : DestinationProperties()
        End Select

        QueryUnloadActive = False
    End Sub

    Private Sub ToolbarList_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As ToolStripItemClickedEventArgs) Handles ToolbarList.ItemClicked
        Static QueryUnloadActive As Boolean = False

        If QueryUnloadActive Then Exit Sub
        QueryUnloadActive = True

        Dim ItemVal As Double = Val(eventArgs.ClickedItem.Tag)
        Select Case ItemVal
            Case TL(IL.[NEW]) : ListNew()
            Case TL(IL.VIEW) : ListView()
            Case TL(IL.CLEAR_USE) : ListClearUse()
        End Select

        QueryUnloadActive = False
    End Sub

    Private Sub lblSeqDbHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSeqDbHelp.Click
        optSeqDb.Checked = True
    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default button. The flag is cleared afterwards, so the
    ''' same range cannot be removed twice.
    ''' </summary>
    Private Sub cmdUndoLastImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUndoLastImport.Click
        Try
            If Not UndoSeqAllowedFlag Then
                GoTo exit_sub
            End If

            Dim Msg As String = "Database = " & SeqImportX.UndoSeqDbName _
                        & vbCrLf & "Indices =  " & SeqImportX.UndoSeqIndexBeg & " thru " & SeqImportX.UndoSeqIndexEnd _
                        & vbCrLf & vbCrLf & "Undo import sequences?"
            Dim Choice As MsgBoxResult = MyMsgBox2(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.ApplicationModal _
                            , "Confirm Undo Import", MMB2.ME, 4104, 0, 0, "", "", "")
            If Choice <> MsgBoxResult.Yes Then
                GoTo exit_sub
            End If

            MeUndo(UndoSeqDbName, UndoSeqIndexBeg, UndoSeqIndexEnd)
            UndoSeqAllowedFlag = False

            EnableControls()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
exit_sub:
    End Sub
    ''' <summary>
    ''' Shows the last sequence of the recorded undo range. The button is enabled only while
    ''' UndoSeqAllowedFlag is set.
    ''' </summary>
    Private Sub cmdViewSeqLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewSeqLast.Click
        SeqViewX.SeqViewSequence(UndoSeqDbName, UndoSeqIndexEnd)
    End Sub
    ''' <summary>
    ''' Opens a local clsSeqDatabase that shadows the form field, so the form's own instance is left
    ''' untouched. The indices are the first and last sequence to remove, shown to the user as
    ''' "thru". If the open fails, this returns without removing anything.
    ''' </summary>
    Private Sub MeUndo(ByVal UndoSeqDbName As String, ByVal UndoStartSeqIndex As Integer, ByRef UndoEndSeqIndex As Integer)
        Try
            Dim MyErrorNumber As EnumSeqIoError
            Dim CurrentSeqDatabase As New clsSeqDatabase
            CurrentSeqDatabase.DatabaseOpen(UndoSeqDbName, 1, MyErrorNumber)
            If MyErrorNumber <> EnumSeqIoError.SUCCESS Then Exit Sub

            CurrentSeqDatabase.RemoveRange(Me, UndoStartSeqIndex, UndoEndSeqIndex)
            CurrentSeqDatabase.DatabaseClose()
            CurrentSeqDatabase = Nothing
        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the first sequence of the recorded undo range.
    ''' </summary>
    Private Sub cmdViewSeqFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewSeqFirst.Click
        SeqViewX.SeqViewSequence(UndoSeqDbName, UndoSeqIndexBeg)
    End Sub

    Private Sub chkProofread_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProofread.CheckedChanged
        SeqImportProofreadFlag = CheckBoxIsChecked(chkProofread)
    End Sub
End Class
