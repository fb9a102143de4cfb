Partial Friend Class frmSeqPrint

    ''' <summary>
    ''' Registry key names: the font and name keys get an index appended, so Normal printing uses
    ''' SeqPrintFontName0 and SeqPrintFontSize0, and the two name lines use SeqPrintName0 and
    ''' SeqPrintName1.
    ''' </summary>
    Private Const REG_FONT_NAME As String = "SeqPrintFontName"
    Private Const REG_FONT_SIZE As String = "SeqPrintFontSize"
    Private Const REG_DOUBLE_SPACE As String = "SeqPrintDoubleSpaceFlag"
    Private Const REG_REMOVE_FORMATTING As String = "SeqPrintRemoveFormattingFlag"
    Private Const REG_OUTPUT_PATHNAME As String = "SeqPrintOutputPathname"
    Private Const REG_LINE_SPACING As String = "SeqPrintLineSpacing"
    Private Const REG_NAME As String = "SeqPrintName"

    ' SeqPrintType values, one for each format button.
    Private Const SPT_TEXT_FILES As Integer = 1, SPT_ONE_TEXT_FILE As Integer = 2, SPT_NORMAL As Integer = 4
    ''' <summary>
    ''' These are compared only for equality. In Me_Load, a stored value that matches none of them,
    ''' such as 3, falls back to SPT_NORMAL and checks the Normal button.
    ''' </summary>
    Private Const SPT_RTF_PRINTER As Integer = 32, SPT_RTF_FILES As Integer = 64, SPT_ONE_RTF_FILE As Integer = 128

    ' Toolbar1 buttons by TB() slot.
    Private Const TB_PRINT As Integer = 0, TB_PREVIEW As Integer = 1, TB_ADD As Integer = 2, TB_FULL_SCREEN As Integer = 3
    ''' <summary>
    ''' These are slot numbers into TB(). Toolbar1_ItemClicked compares an item's Tag with the value
    ''' held in each slot, not with the slot number itself.
    ''' </summary>
    Private Const TB_SORT As Integer = 4, TB_SHUFFLE As Integer = 5, TB_CLEAR As Integer = 6, TB_CLOSE As Integer = 7

#Region "Form"

    ''' <summary>
    ''' The order matters. Settings are read before the format is chosen, and the default pathname
    ''' needs SeqPrintType. The toolbar is built before UpdateFormatDependents enables its preview
    ''' button. The list is shown before OrigPrintList is taken, so MeReset returns to the list as
    ''' it stood when the form opened.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetPictureRout.FormSetIcon(Me, 20)
            ' Me_KeyPress closes the form on Escape.
            Me.KeyPreview = True
            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
            ' The font of Normal printing: a button and the font's name, in the font group.
            ReDim cmdFont(0), lblFontName(0), txtName(1)
            ' The digit at the end of each control Name matches its array index. Every click goes
            ' to cmdFontClickEvent.
            cmdFont(0) = New Button With {.Name = PREFIX_CMD_FONT & "0", .Text = "Font...", .Location = New Point(8, 72), .Size = New Size(75, 23)}
            AddHandler cmdFont(0).Click, AddressOf cmdFontClickEvent
            lblFontName(0) = New Label With {.Name = PREFIX_LBL_FONTNAME & "0", .Location = New Point(90, 76), .AutoSize = True}
            ' These are the same keys SpFontModify writes for index 0, so a font chosen earlier
            ' comes back here. The size is read within 6 to 36, with 10 as the default.
            Dim FontName As String = RegistryReadString(REG_FONT_NAME & "0", DEFAULT_FONT_NAME)
            Dim FontSize As Single = RegistryReadSingleWithRange(REG_FONT_SIZE & "0", 6, 36, 10)
            ' If the saved name and size cannot make a Font, the label falls back to
            ' DEFAULT_FONT_NAME at 10 points. MePrintNormal takes its font from this label, so it
            ' always has one.
            Try
                lblFontName(0).Font = New Font(FontName, FontSize)
            Catch ex As Exception
                lblFontName(0).Font = New Font(DEFAULT_FONT_NAME, 10)
            End Try
            ' The text is built from the font actually created, for example "Arial  10", not from
            ' the saved string.
            lblFontName(0).Text = lblFontName(0).Font.Name & "  " & CStr(lblFontName(0).Font.Size)
            GroupBoxFontNormal.Height = 104
            GroupBoxFontNormal.Controls.AddRange(New Control() {cmdFont(0), lblFontName(0)})
            ' This stacks the one-file group 6 pixels under the font group. For example, if the
            ' font group's Top is 200, the one-file group's Top becomes 200 + 104 + 6 = 310.
            GroupBoxOneTextFile.Top = GroupBoxFontNormal.Top + GroupBoxFontNormal.Height + 6
            ' The name and address lines head the printed list.
            For I As Integer = 0 To 1
                ' The two boxes sit at y = 16 and y = 37 (16 + 21 × 1) inside the name-and-address
                ' group.
                txtName(I) = New TextBox With {.Name = PREFIX_TXT_NAME & CStr(I), .Location = New Point(8, 16 + 21 * I), .Size = New Size(324, 20)}
                txtName(I).Text = RegistryReadString(REG_NAME & CStr(I), "")
            Next
            GroupBoxNameAndAddress.Controls.AddRange(txtName)

            ' Printing reads these flags, not the check boxes, and Me_FormClosing saves them.
            ' Remove-formatting defaults to True and the others to False.
            SeqPrintDoubleSpaceFlag = RegistryReadBoolean(REG_DOUBLE_SPACE, False)
            SeqPrintRemoveFormattingFlag = RegistryReadBoolean(REG_REMOVE_FORMATTING, True)
            SeqPrintIncludeCommentHeaderFlag = RegistryReadBoolean(REG_INCLUDE_COMMENT_HEADER, False)
            SeqPrintRawtextFlag = RegistryReadBoolean(REG_RAW_TEXT, False)
            SeqPrintOnlyProofFlag = RegistryReadBoolean(REG_ONLY_PROOF, False)
            CheckBoxSetValue(chkDoubleSpace, SeqPrintDoubleSpaceFlag)
            CheckBoxSetValue(chkRemoveFormatting, SeqPrintRemoveFormattingFlag)
            CheckBoxSetValue(chkIncludeCommentHeader, SeqPrintIncludeCommentHeaderFlag)
            CheckBoxSetValue(chkRawText, SeqPrintRawtextFlag)
            CheckBoxSetValue(chkOnlyProofed, SeqPrintOnlyProofFlag)
            ' The spacing is a percentage from 50 to 300, defaulting to 100. MeLineSpacing clamps
            ' whatever is typed later to the same range.
            txtNormalLineSpacing.Text = CStr(RegistryReadInt32WithRange(REG_LINE_SPACING, 50, 300, 100))
            ' With no saved folder, the output folder starts as CSDS1.OutputFolder.
            SeqPrintFolder = RegistryReadString(REG_FOLDER, CSDS1.OutputFolder)
            txtOutputFolder.Text = SeqPrintFolder
            txtOutputPathname.Text = RegistryReadString(REG_OUTPUT_PATHNAME, "")
            ' The label shows the printer MePrintNormal will use. cmdPrinterName_Click refreshes
            ' it after a change.
            lblGlobalPrinterName.Text = GlobalPrinterNameGet()

            SeqPrintType = RegistryReadInt32(REG_TYPE, SPT_NORMAL)
            ' Checking a button raises optFormat_CheckedChanged, which assigns the same
            ' SeqPrintType and calls UpdateFormatDependents.
            Select Case SeqPrintType
                Case SPT_TEXT_FILES : optFormatIndividualTextFiles.Checked = True
                Case SPT_ONE_TEXT_FILE : optFormatOneTextFile.Checked = True
                Case SPT_RTF_PRINTER : optFormatRtfToPrinter.Checked = True
                Case SPT_RTF_FILES : optFormatRtfToFiles.Checked = True
                Case SPT_ONE_RTF_FILE : optFormatOneRtfFile.Checked = True
                ' An unknown stored type is replaced by SPT_NORMAL, so Me_FormClosing saves a
                ' valid value back.
                Case Else : SeqPrintType = SPT_NORMAL : optFormatNormal.Checked = True
            End Select
            ' This runs after SeqPrintType is known, because OutputPathnameDefault picks .rtf or
            ' .txt from it.
            If txtOutputPathname.Text.Trim.Length = 0 Then OutputPathnameDefault()

            ToolbarInitialize()
            UpdatePrintList(0)
            ' OrigPrintList is the string snapshot MeReset restores. It is taken once, right after
            ' the list is first shown.
            Csds2X.SeqPrintList.GetAllDataInStringFormat(OrigPrintList, NScanned4)
            ' This must follow ToolbarInitialize, because it enables or disables TB(TB_PREVIEW).
            UpdateFormatDependents()
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every setting is saved at close, including the type and flags from the last format and check
    ''' changes. Font choices are saved earlier, at the moment they are made.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            RegistryWriteInt32(REG_TYPE, SeqPrintType)
            RegistryWriteBoolean(REG_DOUBLE_SPACE, SeqPrintDoubleSpaceFlag)
            RegistryWriteBoolean(REG_REMOVE_FORMATTING, SeqPrintRemoveFormattingFlag)
            RegistryWriteBoolean(REG_INCLUDE_COMMENT_HEADER, SeqPrintIncludeCommentHeaderFlag)
            RegistryWriteBoolean(REG_RAW_TEXT, SeqPrintRawtextFlag)
            RegistryWriteBoolean(REG_ONLY_PROOF, SeqPrintOnlyProofFlag)
            ' The clamped spacing is saved, so a typed 20 is stored as 50.
            RegistryWriteInt32(REG_LINE_SPACING, MeLineSpacing())
            ' The folder is saved from the text box as typed, not from SeqPrintFolder.
            RegistryWriteString(REG_FOLDER, txtOutputFolder.Text.Trim)
            RegistryWriteString(REG_OUTPUT_PATHNAME, txtOutputPathname.Text.Trim)
            ' txtName stays Nothing only if Me_Load failed before its ReDim. Then there are no
            ' name lines to save.
            If txtName IsNot Nothing Then
                For I As Integer = 0 To UBound(txtName)
                    RegistryWriteString(REG_NAME & CStr(I), txtName(I).Text)
                Next
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This pairs with FormPropertiesRestoreNew in Me_Load, keyed by Me.Name.
        FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
    End Sub

    ''' <summary>
    ''' The print list box takes the width of the form; the buttons stay at the bottom left.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' A minimized form has a zero-size client area. Without this exit, the list would
            ' shrink to its 100-pixel minimum and the panel would be placed against a zero height.
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub
            ScaleWidth = Me.ClientRectangle.Width
            ScaleHeight = Me.ClientRectangle.Height
            ' The list keeps equal margins on both sides. For example, a client width of 800 with
            ' Left 8 gives a width of 800 − 16 = 784.
            txtPrintList.Width = Math.Max(100, ScaleWidth - 2 * txtPrintList.Left)
            ' The button panel hugs the bottom but never rises into the individual-files group.
            ' For example, with the group bottom at 400, a client height of 420 and a panel height
            ' of 40, Max(406, 376) puts it at 406.
            panelButtons.Top = Math.Max(GroupBoxIndivTextFiles.Top + GroupBoxIndivTextFiles.Height + 6, ScaleHeight - panelButtons.Height - 4)
            ' The progress control is centred with integer division, so an odd leftover pixel goes
            ' to the right and bottom.
            InProgressControl1.Location = New Point((ScaleWidth - InProgressControl1.Width) \ 2, (ScaleHeight - InProgressControl1.Height) \ 2)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The typed list is taken into the print list before the form closes.
    ''' </summary>
    Private Sub MeClose()
        Try
            ' This is the only call that passes 1 to RefreshPrintList; every other caller passes
            ' 0.
            RefreshPrintList(1)
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The item count sits just right of the "Print list:" header.
    ''' </summary>
    Private Sub RepositionNItem()
        ' The item count is placed 8 pixels right of the header and on the same top, so it follows
        ' the header's width.
        lblNItem.Left = lblPrintListHeader.Left + lblPrintListHeader.Width + 8
        lblNItem.Top = lblPrintListHeader.Top
    End Sub

    ''' <summary>
    ''' Font button Index changes the font shown in lblFontName(Index); it is kept under the
    ''' registry keys REG_FONT_NAME/REG_FONT_SIZE with the index added.
    ''' </summary>
    Private Sub SpFontModify(ByVal Index As Integer)
        Try
            ' This guard rejects any index without a label; with the current ReDim that is
            ' anything but 0.
            If lblFontName Is Nothing OrElse Index < 0 OrElse Index > UBound(lblFontName) Then Exit Sub
            Dim FontName As String = lblFontName(Index).Font.Name
            Dim FontSize As Single = lblFontName(Index).Font.Size
            Dim ModifiedFlag As Boolean
            ' FontDialogBasic returns the name and size ByRef. On cancel, ModifiedFlag stays False
            ' and neither the label nor the registry changes.
            FontDialogBasic(FontName, FontSize, ModifiedFlag, 0)
            If Not ModifiedFlag Then Exit Sub
            lblFontName(Index).Font = New Font(FontName, FontSize)
            ' The label text uses the name returned by the dialog, while Me_Load shows Font.Name.
            ' Both are the same font's name unless the two differ.
            lblFontName(Index).Text = FontName & "  " & CStr(FontSize)
            ' The choice is written at once under the indexed keys that Me_Load reads back for
            ' index 0.
            RegistryWriteString(REG_FONT_NAME & CStr(Index), FontName)
            RegistryWriteSingle(REG_FONT_SIZE & CStr(Index), FontSize)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The one output file defaults to SeqPrint.rtf (type 128) or SeqPrint.txt in the output folder.
    ''' </summary>
    Private Sub OutputPathnameDefault()
        ' The default uses CSDS1.OutputFolder, not the folder typed in txtOutputFolder.
        txtOutputPathname.Text = FolderAndFilename(CSDS1.OutputFolder, If(SeqPrintType = SPT_ONE_RTF_FILE, "SeqPrint.rtf", "SeqPrint.txt"))
    End Sub

    Private Function MeLineSpacing() As Integer
        ' Clamps the typed percentage to 50..300: "20" gives 50, "400" gives 300, and "125" stays
        ' 125. Both MePrintNormal and Me_FormClosing use this value.
        Return Math.Max(50, Math.Min(300, ValInt32(txtNormalLineSpacing.Text)))
    End Function

#End Region

#Region "Format"

    ''' <summary>
    ''' All six format buttons share this handler. The button being unchecked raises the event too,
    ''' and exits on the next line.
    ''' </summary>
    Private Sub optFormat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFormatNormal.CheckedChanged, _
            optFormatRtfToPrinter.CheckedChanged, optFormatRtfToFiles.CheckedChanged, optFormatOneRtfFile.CheckedChanged, _
            optFormatIndividualTextFiles.CheckedChanged, optFormatOneTextFile.CheckedChanged
        Dim Opt As RadioButton = DirectCast(sender, RadioButton)
        ' When the user picks a new format, the old button's unchecking also arrives here. Leaving
        ' on Checked = False means only the newly checked button sets SeqPrintType.
        If Not Opt.Checked Then Exit Sub
        If Opt Is optFormatNormal Then SeqPrintType = SPT_NORMAL
        If Opt Is optFormatRtfToPrinter Then SeqPrintType = SPT_RTF_PRINTER
        If Opt Is optFormatRtfToFiles Then SeqPrintType = SPT_RTF_FILES
        If Opt Is optFormatOneRtfFile Then SeqPrintType = SPT_ONE_RTF_FILE
        If Opt Is optFormatIndividualTextFiles Then SeqPrintType = SPT_TEXT_FILES
        If Opt Is optFormatOneTextFile Then SeqPrintType = SPT_ONE_TEXT_FILE
        UpdateFormatDependents()
    End Sub

    ''' <summary>
    ''' Enables the settings the chosen format uses; the one output file takes its extension.
    ''' </summary>
    Private Sub UpdateFormatDependents()
        Try
            ' The two text-file formats are the only ones where raw text applies; MeSeqLines tests
            ' the same pair.
            Dim TextFlag As Boolean = (SeqPrintType = SPT_TEXT_FILES OrElse SeqPrintType = SPT_ONE_TEXT_FILE)
            GroupBoxFontNormal.Enabled = (SeqPrintType = SPT_NORMAL)
            ' For example, SPT_ONE_TEXT_FILE enables the name lines, the one-file box, comment
            ' header, raw text, remove formatting and double space, and disables preview.
            GroupBoxNameAndAddress.Enabled = (SeqPrintType = SPT_NORMAL OrElse SeqPrintType = SPT_ONE_TEXT_FILE)
            GroupBoxOneTextFile.Enabled = (SeqPrintType = SPT_ONE_TEXT_FILE OrElse SeqPrintType = SPT_ONE_RTF_FILE)
            GroupBoxIndivTextFiles.Enabled = (SeqPrintType = SPT_TEXT_FILES OrElse SeqPrintType = SPT_RTF_FILES)
            chkIncludeCommentHeader.Enabled = (SeqPrintType = SPT_ONE_TEXT_FILE)
            chkRawText.Enabled = TextFlag
            chkRemoveFormatting.Enabled = TextFlag OrElse SeqPrintType = SPT_NORMAL
            chkDoubleSpace.Enabled = TextFlag OrElse SeqPrintType = SPT_NORMAL
            ' Preview is enabled only for the two formats that MePrint sends to a printer.
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_PREVIEW), SeqPrintType = SPT_NORMAL OrElse SeqPrintType = SPT_RTF_PRINTER)
            Dim P As String = txtOutputPathname.Text.Trim
            ' When a one-file format is chosen, the existing pathname keeps its folder and name
            ' but takes that format's extension, for example C:\Out\SeqPrint.txt becoming
            ' C:\Out\SeqPrint.rtf. With the group disabled, the pathname is left alone.
            If P.Length > 0 AndAlso GroupBoxOneTextFile.Enabled Then txtOutputPathname.Text = IO.Path.ChangeExtension(P, If(SeqPrintType = SPT_ONE_RTF_FILE, ".rtf", ".txt"))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdPrinterName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrinterName.Click
        PrinterChange()
        ' MePrintNormal reads GlobalPrinterNameGet at print time. This refresh only keeps the
        ' label in step.
        lblGlobalPrinterName.Text = GlobalPrinterNameGet()
    End Sub

    Private Sub cmdOutputFolderBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOutputFolderBrowse.Click
        BrowseForFolderRout.TextBoxGetFolder(txtOutputFolder, "Folder for the sequence files")
    End Sub

    Private Sub cmdOutputFolderOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOutputFolderOpen.Click
        ' An empty folder box opens nothing.
        If txtOutputFolder.Text.Trim.Length > 0 Then ShellRoutX.ShellOpenFolderWithExplorer(txtOutputFolder.Text.Trim)
    End Sub

    ''' <summary>
    ''' A file of the last run is opened from the list of created files.
    ''' </summary>
    Private Sub MeViewListFile()
        ' Nothing happens when no file is selected.
        If List1.SelectedIndex < 0 Then Exit Sub
        ' List1 holds only file names, so the path is rebuilt from the folder box as it reads now.
        ' If that folder was changed after printing, the file is looked for in the new folder.
        ShellRoutX.ShellDocument(FolderAndFilename(txtOutputFolder.Text.Trim, CStr(List1.SelectedItem)), 2)
    End Sub

    Private Sub List1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.DoubleClick
        MeViewListFile()
    End Sub

    Private Sub List1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles List1.KeyDown
        ' Marking the key handled keeps the list box from also processing Enter.
        If e.KeyCode = Keys.Enter Then e.Handled = True : MeViewListFile()
    End Sub

#End Region

#Region "Toolbar and print list"

    Private Sub ToolbarInitialize()
        ' Each button below is registered under its TB() slot, and Toolbar1_ItemClicked dispatches
        ' on that value. The call order fixes the left-to-right order on the toolbar.
        ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
        ToolbarRoutX.TbAdd(Toolbar1, TB(TB_PRINT), 20, "Print")
        ToolbarRoutX.TbAdd(Toolbar1, TB(TB_PREVIEW), 21, "Print preview")
        ToolbarRoutX.TbSep(Toolbar1)
        ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_ADD), 2, "Add sequences (browse a database)", mnuEditAdd)
        ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_FULL_SCREEN), 8, "Edit list full screen", mnuEditFullScreen)
        ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_SORT), 91, "Sort", mnuSort)
        ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_SHUFFLE), 92, "Shuffle", mnuShuffle)
        ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_CLEAR), 32, "Clear", mnuClear)
        ToolbarRoutX.TbSep(Toolbar1)
        ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_CLOSE), 117, "Close", mnuClose)
        ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Static Busy ignores any toolbar click that arrives while a command, such as a modal
        ' dialog or print preview, is still running.
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        ' The Tag is read as a number and matched against the values registered in
        ' ToolbarInitialize.
        Select Case Val(e.ClickedItem.Tag)
            Case TB(TB_PRINT) : MePrint(False)
            Case TB(TB_PREVIEW) : MePrint(True)
            Case TB(TB_ADD) : MeAdd()
            Case TB(TB_FULL_SCREEN) : MeEditFullScreen()
            Case TB(TB_SORT) : MeSort()
            Case TB(TB_SHUFFLE) : MeShuffle()
            Case TB(TB_CLEAR) : MeClear()
            Case TB(TB_CLOSE) : MeClose()
        End Select
        Busy = False
    End Sub

    ''' <summary>
    ''' Browses a database to add sequences to the list (frmSeqSel2 writes into txtPrintList).
    ''' </summary>
    Private Sub MeAdd()
        Try
            ' Typed edits are taken in before the dialog opens. After it closes, the text
            ' frmSeqSel2 wrote into txtPrintList is taken in as well.
            RefreshPrintList(0)
            Using Frm As New frmSeqSel2
                Frm.OptionMask = 2
                Frm.PassedFormSeqPrint = Me
                Frm.SeqDb = CSDS1.DefaultSeqDatabaseName
                ' The dialog opens on the default sequence database.
                Frm.ShowDialog(Me)
            End Using
            RefreshPrintList(0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the sequences used on a date the user picks.
    ''' </summary>
    Private Sub MeAddDate()
        Try
            Dim DateId As Integer
            Csds2X.DatesDatabase.SelectDate(DateId, 0)
            ' A DateId of zero or less means no date was chosen.
            If DateId <= 0 Then Exit Sub
            Dim DateStr As String = String.Empty, LocationStr As String = String.Empty, GroupStr As String = String.Empty
            Dim DbNames() As String = Nothing, Ranges() As String = Nothing
            Dim NDb As Integer
            ' The arrays are read from 1 to NDb, so index 0 is never used.
            Csds2X.DatesDatabase.PrimaryDataRead(DateId, DateStr, LocationStr, GroupStr, DbNames, Ranges, NDb)
            If NDb <= 0 Then MyMsgBox2X.MyMsgBoxOk("No sequences were used on " & DateStr & ".") : Exit Sub
            ' Trailing blank lines and spaces are dropped first, so each added block starts
            ' directly on the next line.
            Dim Sb As New System.Text.StringBuilder(txtPrintList.Text.TrimEnd)
            For I As Integer = 1 To NDb
                ' Each block follows the help text's layout: a database line, then an indented
                ' line of ranges. For example, "Plus" and "1-5,8" append CRLF, "Plus", CRLF, "
                ' 1-5,8".
                Sb.Append(vbCrLf & DbNames(I) & vbCrLf & "   " & Ranges(I))
            Next
            txtPrintList.Text = Sb.ToString
            ' The appended text is taken into the print list, as the text box is the only thing
            ' changed here.
            RefreshPrintList(0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the sequences of the frames of a dance the user picks (not the used ones).
    ''' </summary>
    Private Sub MeAddDance()
        Try
            ' Typed edits are taken into Csds2X.SeqPrintList first, because the dance frames are
            ' added to that list directly.
            RefreshPrintList(0)
            Dim DanceName As String = CSDS1.DefaultDanceName
            DanceSelectX.DanceSelect(DanceName, 0)
            ' The name starts as CSDS1.DefaultDanceName. An empty name after DanceSelect means no
            ' dance was chosen.
            If String.IsNullOrEmpty(DanceName) Then Exit Sub
            DanceFileRoutX.DancePopulatePrintListWithFrameItems(Csds2X.SeqPrintList, DanceName, True, False, 0)
            Csds2X.SeqPrintList.AfterMultipleChanges()
            ' The list changed directly, so it is shown again in the text box.
            UpdatePrintList(0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeClear()
        ' DefaultButton2 makes Cancel the default, so pressing Enter does not clear the list.
        If MyMsgBox2X.MyMsgBox2("Clear the sequence print list?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Clear Print List", MyMsgBox2X.MMB2.PRINTER, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
        Csds2X.SeqPrintList.Clear()
        Csds2X.SeqPrintList.AfterMultipleChanges()
        UpdatePrintList(0)
    End Sub

    ''' <summary>
    ''' Puts back the list as it was when the form opened.
    ''' </summary>
    Private Sub MeReset()
        Dim ChangedFlag As Boolean
        ' This replaces the list with the snapshot taken in Me_Load. Any sequences added since
        ' then are lost.
        SeqListValidateThenReplaceFromStr(Csds2X.SeqPrintList, OrigPrintList, ChangedFlag, "", 8)
        UpdatePrintList(0)
    End Sub

    Private Sub MeSort()
        RefreshPrintList(0)
        ' Apart from taking in the typed text, AfterMultipleChanges is the only step here, so the
        ' order shown afterwards comes from that call.
        Csds2X.SeqPrintList.AfterMultipleChanges()
        UpdatePrintList(0)
    End Sub

    ''' <summary>
    ''' Puts the sequences in a random order for this printing.
    ''' </summary>
    Private Sub MeShuffle()
        RefreshPrintList(0)
        ' The shuffle count is four times the item count, with a floor of 4. For example, 25 items
        ' give 100 and an empty list gives 4.
        Csds2X.SeqPrintList.Shuffle(4 * Math.Max(1, Csds2X.SeqPrintList.GetNItems))
        UpdatePrintList(0)
    End Sub

    Private Sub MeEditFullScreen()
        Dim S As String = txtPrintList.Text
        Dim ModifiedFlag As Boolean
        ' BigEditString edits S ByRef. When ModifiedFlag stays False, the text box keeps its
        ' current text.
        BigEditString("Sequence Print List", S, -1, BigEditX.EnumBigEditIconIndex.TEXT, ModifiedFlag, 0)
        If Not ModifiedFlag Then Exit Sub
        txtPrintList.Text = S
        RefreshPrintList(0)
    End Sub

    ''' <summary>
    ''' Edits the list one sequence per row in the sequence grid.
    ''' </summary>
    Private Sub MeEditByItem()
        Try
            ' Typed edits are taken in first so the grid is filled from the current list.
            RefreshPrintList(0)
            Using Frm As New frmSeqGridList
                Frm.FormCaption = "Sequence Print List"
                Frm.NameOfList = "the print list"
                Frm.ShowAddToPrintListFlag = False
                Frm.PopulateFromList(Csds2X.SeqPrintList)
                Frm.ShowDialog(Me)
                ' Only a modified grid replaces the text. The grid's ContentsStr then goes through
                ' the same refresh as typed text.
                If Frm.ModifiedFlag Then
                    txtPrintList.Text = Frm.ContentsStr
                    RefreshPrintList(0)
                End If
            End Using
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuEditAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditAdd.Click, mnuPopupEditAdd.Click
        MeAdd()
    End Sub

    Private Sub mnuAddDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddDate.Click
        MeAddDate()
    End Sub

    Private Sub mnuAddDance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddDance.Click
        MeAddDance()
    End Sub

    Private Sub mnuAllSequenceDatabases_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAllSequenceDatabases.Click
        ' This opens the grid of all sequence databases and does not change the print list.
        SeqDbRoutX.SeqDatabaseGrid()
    End Sub

    Private Sub mnuClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClear.Click, mnuPopupClear.Click
        MeClear()
    End Sub

    Private Sub mnuReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReset.Click, mnuPopupReset.Click
        MeReset()
    End Sub

    Private Sub mnuSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSort.Click, mnuPopupSort.Click
        MeSort()
    End Sub

    Private Sub mnuShuffle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShuffle.Click, mnuPopupShuffle.Click
        MeShuffle()
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditSelectAll.Click, mnuEditSelectAll2.Click
        txtPrintList.SelectAll()
        txtPrintList.Focus()
    End Sub

    Private Sub mnuEditSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditSelectNone.Click, mnuEditSelectNone2.Click
        ' Only the selection is removed; the text and caret stay where they are.
        txtPrintList.SelectionLength = 0
    End Sub

    Private Sub mnuEditFullScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditFullScreen.Click, mnuPopupEditListfullScreen.Click
        MeEditFullScreen()
    End Sub

    Private Sub mnuEditByItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditByItem.Click
        MeEditByItem()
    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        MeClose()
    End Sub

    Private Sub mnuHelpSequencePrintList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpSequencePrintList.Click
        ' This example matches the layout MeAddDate appends: a database line, then an indented
        ' range line.
        MyMsgBox2X.MyMsgBoxOk("The print list names the sequences to print: a database name on one line, then its" & vbCrLf & _
            "sequence numbers and ranges on the lines below it, for example" & vbCrLf & vbCrLf & "Plus" & vbCrLf & "   1-5,8" & vbCrLf & vbCrLf & _
            "Choose a format and click Print.")
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        MePrint(False)
    End Sub

    Private Sub txtPrintList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrintList.DoubleClick
        MeEditFullScreen()
    End Sub

    Private Sub txtPrintList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrintList.KeyDown
        ' Ctrl+A selects the whole list; KeyPress below swallows the character it would also
        ' produce.
        If e.Control AndAlso e.KeyCode = Keys.A Then e.Handled = True : txtPrintList.SelectAll()
    End Sub

    Private Sub txtPrintList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrintList.KeyPress
        ' Ctrl+A would otherwise beep after selecting all.
        If e.KeyChar = ChrW(1) Then e.Handled = True
    End Sub

#End Region

#Region "Printing"

    ''' <summary>
    ''' The text of a sequence of the list as it is printed (index 1 up), or False when it is
    ''' skipped: empty, or not proofread while only proofread ones are printed.
    ''' </summary>
    Private Function MeSeqLines(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByRef Lines As List(Of String)) As Boolean
        ' Lines is always a new list, so a caller's earlier contents are dropped even when False
        ' is returned.
        Lines = New List(Of String)
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        ' A read error or a record without text returns False without being counted. Only the
        ' not-proofread case below adds to SpNumNotProof.
        Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
        If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse R.LenText <= 0 Then Return False
        ' Each sequence skipped for not being proofread adds one to SpNumNotProof, which MePrint
        ' reports after the run.
        If SeqPrintOnlyProofFlag AndAlso (R.FlagMask And SEQ_PROOFREAD_BIT) = 0 Then SpNumNotProof += 1 : Return False
        Dim TextArray() As String = SeqRecordRoutX.SeqTextArrayFromSeqRec(R, 0)
        ' Raw text applies only to the two text-file formats. In Normal printing the flag is
        ' ignored, so formatting removal and double spacing still apply.
        Dim RawFlag As Boolean = SeqPrintRawtextFlag AndAlso (SeqPrintType = SPT_TEXT_FILES OrElse SeqPrintType = SPT_ONE_TEXT_FILE)
        ' The loop starts at 1, so element 0 of the text array is never printed.
        For I As Integer = 1 To TextArray.Length - 1
            Dim L As String = TextArray(I)
            If Not RawFlag AndAlso SeqPrintRemoveFormattingFlag Then
                ' SeqConvertUlDl changes L in place. The underline and double-line characters are
                ' then stripped, and the rest is passed through SeqUnconvertUlDl.
                SEQPRINTX.SeqConvertUlDl(L)
                L = SEQPRINTX.SeqUnconvertUlDl(L.Replace(UNDERLINE_CH, "").Replace(DOUBLELINE_CH, ""))
            End If
            Lines.Add(L)
            ' Double spacing adds an empty line after each text line, so 3 lines become 6 entries.
            If Not RawFlag AndAlso SeqPrintDoubleSpaceFlag Then Lines.Add(String.Empty)
        Next
        Return True
    End Function

    ''' <summary>
    ''' The sequences of the print list, in its order.
    ''' </summary>
    Private Function MeListItems() As List(Of KeyValuePair(Of String, Integer))
        Dim Items As New List(Of KeyValuePair(Of String, Integer))
        Dim Db As String = String.Empty
        Dim A, B As Integer
        ' Entries are read from 1 to GetNEntry in list order. An entry with A = -1 adds nothing.
        For I As Integer = 1 To Csds2X.SeqPrintList.GetNEntry
            Csds2X.SeqPrintList.GetEntryByIndex(I, Db, A, B)
            If A = -1 Then Continue For
            ' Each entry expands to one item per number from A to B. For example, "Plus" 1 to 5
            ' gives five items. When B is less than A, nothing is added.
            For J As Integer = A To B
                Items.Add(New KeyValuePair(Of String, Integer)(Db, J))
            Next
        Next
        Return Items
    End Function

    ''' <summary>
    ''' Prints the list in the chosen format; PreviewFlag shows the printer formats in the print
    ''' preview instead.
    ''' </summary>
    Private Sub MePrint(ByVal PreviewFlag As Boolean)
        Try
            ' Typed edits are taken in, so the items printed are the ones the text box shows.
            RefreshPrintList(0)
            Dim Items As List(Of KeyValuePair(Of String, Integer)) = MeListItems()
            If Items.Count = 0 Then MyMsgBox2X.MyMsgBoxOk("The sequence print list is empty.") : Exit Sub
            ' The not-proofread counters start from zero on each run, so the message only counts
            ' this run.
            SpNumNotProof = 0
            SpNotProofFile = 0
            MousePush(Me, True)
            Select Case SeqPrintType
                Case SPT_NORMAL : MePrintNormal(Items, PreviewFlag)
                Case SPT_RTF_PRINTER
                    For Each Item As KeyValuePair(Of String, Integer) In Items
                        ' Each sequence is a separate call. Preview passes 2 instead of 0.
                        SeqRout2X.SeqPrintStyleRtfToPrinter(Item.Key, Item.Value, If(PreviewFlag, 2S, 0S))
                    Next
                Case SPT_ONE_TEXT_FILE, SPT_ONE_RTF_FILE : MePrintOneFile(Items)
                Case SPT_TEXT_FILES, SPT_RTF_FILES : MePrintFiles(Items)
            End Select
            MousePop(Me)
            ' This count comes from MeSeqLines or MeSeqRtf during the run.
            If SpNumNotProof > 0 Then MyMsgBox2X.MyMsgBoxOk(PluralX.Plural(SpNumNotProof, "sequence", 0) & " not printed because not proofread.")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeRtfStyle() As SEQLINE1X.SeqToRtfStyleRecord
        ' Every RTF output uses this fixed style. The Normal font chosen on the form does not
        ' apply to it.
        Dim Style As New SEQLINE1X.SeqToRtfStyleRecord
        Style.FontName = "Times New Roman"
        Style.FontSize = 12
        Style.BlankLinePercent = 50
        Style.SdFormatFontSize = 10
        Return Style
    End Function

    ''' <summary>
    ''' The sequence as rich text in Rtb; False when it is skipped (see MeSeqLines).
    ''' </summary>
    Private Function MeSeqRtf(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByVal Rtb As RichTextBox) As Boolean
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
        If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse R.LenText <= 0 Then Return False
        If SeqPrintOnlyProofFlag AndAlso (R.FlagMask And SEQ_PROOFREAD_BIT) = 0 Then SpNumNotProof += 1 : Return False
        ' MeSeqLines and MeSeqRtf apply the same skip rules, so text and RTF formats leave out the
        ' same sequences.
        SeqRout2X.RtfPopulateWithSequence(Rtb, SeqDbName, SeqIndex, R, MeRtfStyle(), 2 Or 64)
        Return True
    End Function

    ''' <summary>
    ''' One file for the whole list: text (each sequence under its id, after an optional comment
    ''' header) or rich text.
    ''' </summary>
    Private Sub MePrintOneFile(ByVal Items As List(Of KeyValuePair(Of String, Integer)))
        Dim Pathname As String = txtOutputPathname.Text.Trim
        ' A blank pathname is replaced by the default, and the text box is updated so the user
        ' sees where the file went.
        If Pathname.Length = 0 Then OutputPathnameDefault() : Pathname = txtOutputPathname.Text
        Dim NPrinted As Integer = 0
        If SeqPrintType = SPT_ONE_RTF_FILE Then
            ' All gathers the whole document; One receives one sequence at a time.
            Using All As New RichTextBox, One As New RichTextBox
                For Each Item As KeyValuePair(Of String, Integer) In Items
                    If Not MeSeqRtf(Item.Key, Item.Value, One) Then Continue For
                    ' Putting the caret at the end makes the next SelectedRtf append instead of
                    ' replacing existing text.
                    All.Select(All.TextLength, 0)
                    All.SelectedRtf = One.Rtf
                    NPrinted += 1
                Next
                ' The file is saved even when every sequence was skipped and NPrinted is 0.
                All.SaveFile(Pathname, RichTextBoxStreamType.RichText)
            End Using
        Else
            Dim BadFlag As Boolean
            Dim Tw As IO.TextWriter = TextWriterRout.TextWriterOpen(Pathname, BadFlag, 0)
            ' If the writer cannot be opened, the method returns before the created-file report.
            If BadFlag Then Exit Sub
            If SeqPrintIncludeCommentHeaderFlag Then
                For Each Txt As TextBox In txtName
                    If Txt.Text.Trim.Length > 0 Then Tw.WriteLine("; " & Txt.Text.Trim)
                Next
                ' The header count is Items.Count, the size of the list before any skips. With 10
                ' items and 2 not proofread, it still reads 10 sequences.
                Tw.WriteLine("; " & PluralX.Plural(Items.Count, "sequence", 0) & "  " & Today.ToShortDateString)
                Tw.WriteLine()
            End If
            Dim Lines As List(Of String) = Nothing
            For Each Item As KeyValuePair(Of String, Integer) In Items
                If Not MeSeqLines(Item.Key, Item.Value, Lines) Then Continue For
                ' Each sequence is headed by its id, for example "Plus-3". A blank line follows
                ' it.
                Tw.WriteLine(Item.Key & "-" & CStr(Item.Value))
                For Each L As String In Lines
                    Tw.WriteLine(L)
                Next
                Tw.WriteLine()
                NPrinted += 1
            Next
            TextWriterRout.TextWriterClose(Tw)
        End If
        ' This reports the number of sequences actually written and the file they went to.
        OutputFileCreatedX.OutputFileCreated(PluralX.Plural(NPrinted, "sequence", 0) & " printed.", "Print Sequences", Pathname, 0)
    End Sub

    ''' <summary>
    ''' One file per sequence (DB-N.txt or DB-N.rtf) in the output folder; List1 lists them.
    ''' </summary>
    Private Sub MePrintFiles(ByVal Items As List(Of KeyValuePair(Of String, Integer)))
        Dim Folder As String = txtOutputFolder.Text.Trim
        ' A blank folder is replaced by CSDS1.OutputFolder, and the box is updated to match.
        If Folder.Length = 0 Then Folder = CSDS1.OutputFolder : txtOutputFolder.Text = Folder
        If Not IO.Directory.Exists(Folder) Then IO.Directory.CreateDirectory(Folder)
        ' List1 shows only the files made by this run.
        List1.Items.Clear()
        Dim Lines As List(Of String) = Nothing
        For Each Item As KeyValuePair(Of String, Integer) In Items
            ' For example, database "Plus" item 3 gives "Plus-3.txt", or "Plus-3.rtf" for RTF
            ' files. Characters not allowed in file names are removed from the id.
            Dim FileName As String = RemoveIllegalFilenameCharacters(Item.Key & "-" & CStr(Item.Value)) & If(SeqPrintType = SPT_RTF_FILES, ".rtf", ".txt")
            Dim Pathname As String = FolderAndFilename(Folder, FileName)
            If SeqPrintType = SPT_RTF_FILES Then
                Using One As New RichTextBox
                    ' Continue For leaves the Using block, so the box is still disposed for a
                    ' skipped sequence.
                    If Not MeSeqRtf(Item.Key, Item.Value, One) Then Continue For
                    One.SaveFile(Pathname, RichTextBoxStreamType.RichText)
                End Using
            Else
                If Not MeSeqLines(Item.Key, Item.Value, Lines) Then Continue For
                ' WriteAllLines replaces any file of the same name left by an earlier run.
                IO.File.WriteAllLines(Pathname, Lines.ToArray)
            End If
            ' Only files actually written are listed; skipped sequences leave no entry.
            List1.Items.Add(FileName)
        Next
        lblFilesCreated.Text = "Files created: " & CStr(List1.Items.Count)
    End Sub

    ''' <summary>
    ''' Prints the list as plain text in the chosen font: the name lines first, then each sequence
    ''' under its id; a sequence that fits on a page is not split.
    ''' </summary>
    Private Sub MePrintNormal(ByVal Items As List(Of KeyValuePair(Of String, Integer)), ByVal PreviewFlag As Boolean)
        Dim Blocks As New List(Of List(Of String))
        Dim Header As New List(Of String)
        For Each Txt As TextBox In txtName
            If Txt.Text.Trim.Length > 0 Then Header.Add(Txt.Text.Trim)
        Next
        Dim Lines As List(Of String) = Nothing
        For Each Item As KeyValuePair(Of String, Integer) In Items
            If Not MeSeqLines(Item.Key, Item.Value, Lines) Then Continue For
            Lines.Insert(0, Item.Key & "-" & CStr(Item.Value))
            Blocks.Add(Lines)
        Next
        ' With nothing printable, no print job or preview is started.
        If Blocks.Count = 0 Then Exit Sub
        Dim Fnt As Font = lblFontName(0).Font
        Dim BoldFnt As New Font(Fnt, FontStyle.Bold)
        ' The percentage becomes a factor, for example 150 gives 1.5.
        Dim Spacing As Single = MeLineSpacing() / 100.0F
        ' These variables are shared with the two handlers below and carry the position from page
        ' to page.
        Dim BlockIndex, LineIndex As Integer
        Dim FirstPageFlag As Boolean
        Dim Doc As New System.Drawing.Printing.PrintDocument
        Doc.DocumentName = "Sequence Print List"
        ' With no global printer name set, the document keeps the system default printer.
        If GlobalPrinterNameGet().Length > 0 Then Doc.PrinterSettings.PrinterName = GlobalPrinterNameGet()
        AddHandler Doc.BeginPrint, Sub()
                                       ' BeginPrint is raised at the start of every print job,
                                       ' including preview. This reset means printing after a
                                       ' preview starts again from the first block and redraws the
                                       ' header.
                                       BlockIndex = 0 : LineIndex = 0 : FirstPageFlag = True
                                   End Sub
        AddHandler Doc.PrintPage, Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                                      ' H is the step between lines. For example, a 16-pixel font
                                      ' height at spacing 1.5 gives 24.
                                      Dim H As Single = Fnt.GetHeight(e.Graphics) * Spacing
                                      Dim Y As Single = e.MarginBounds.Top
                                      ' The bold name lines appear only at the top of the first
                                      ' page, followed by one blank line when there are any.
                                      If FirstPageFlag Then
                                          FirstPageFlag = False
                                          For Each L As String In Header
                                              e.Graphics.DrawString(L, BoldFnt, Brushes.Black, e.MarginBounds.Left, Y)
                                              Y += H
                                          Next
                                          If Header.Count > 0 Then Y += H
                                      End If
                                      Do While BlockIndex < Blocks.Count
                                          Dim B As List(Of String) = Blocks(BlockIndex)
                                          ' A whole sequence goes to the next page unless it starts this one.
                                          If LineIndex = 0 AndAlso Y > e.MarginBounds.Top AndAlso Y + H * B.Count > e.MarginBounds.Bottom Then Exit Do
                                          ' A block taller than a page still starts at the top of
                                          ' a page and then runs across pages line by line.
                                          Do While LineIndex < B.Count
                                              If Y + H > e.MarginBounds.Bottom Then Exit Do
                                              e.Graphics.DrawString(B(LineIndex), If(LineIndex = 0, BoldFnt, Fnt), Brushes.Black, e.MarginBounds.Left, Y)
                                              Y += H
                                              LineIndex += 1
                                          Loop
                                          ' The page filled up inside a block. LineIndex keeps its
                                          ' place, so the next page continues with the following
                                          ' line.
                                          If LineIndex < B.Count Then Exit Do
                                          BlockIndex += 1
                                          LineIndex = 0
                                          ' One blank line separates blocks.
                                          Y += H
                                      Loop
                                      ' More pages are requested while any block is left
                                      ' unprinted.
                                      e.HasMorePages = BlockIndex < Blocks.Count
                                  End Sub
        If PreviewFlag Then
            ' The preview route prints through the same document, so BeginPrint resets the
            ' position for each pass.
            PrintPreviewRout.PrintPreviewWithPageSetup(Doc, "Print Sequences")
        Else
            Doc.Print()
        End If
    End Sub

#End Region

End Class
