Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base

Friend Class frmParseStr

    Const REG_STR_TO_PARSE As String = "ParseStrText"

    Const FIELDNAME_HANDLE As String = "Handle"
    Const FIELDNAME_TYPE As String = "Type"
    Const FIELDNAME_LEVEL As String = "Level"
    Const FIELDNAME_TEXT As String = "Text"
    Const FIELDNAME_PARTS As String = "Parts"
    Const FIELDNAME_DANCERS As String = "Dancers"
    Const FIELDNAME_FLAGS As String = "Flags"
    Const FIELDNAME_HIDDEN_INDEX As String = "ID"
    Const FIELDNAME_COOP_WEEK As String = "CoopWeek"
    Const FIELDNAME_COOP_MODULE As String = "CoopModule"

    Dim MeGridInfo As clsGridDataInformation
    Dim GridDataTable As DataTable

    Dim ThisFormFtt As Boolean = True

    Dim ParseStrText As String

    Private Sub chkResolveAbbrev_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkResolveAbbrev.CheckStateChanged

        Call MeParse()

    End Sub

    Private Sub cmdBigEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBigEdit.Click

        Call MeBigEdit()

    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click

        Text1.Text = ""
        SetFocusTo(Text1)

        Call MeParse()

    End Sub

    Private Sub cmdCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyToClipboard.Click

        Call MeCopyToClipboard()

    End Sub

    Private Sub MeCopyToClipboard()

        Try

            Dim s_stringtocopy As String = txtHandleList.Text
            ClipboardTextSet(s_stringtocopy, 0)

            Dim s_dialog As String = "Handle list copied to clipboard" & VB.vbNewLine & VB.vbNewLine & _
                                      BreakUpOutputLine(s_stringtocopy, 0, 0, 50, 1)

            Call MyMsgBox2NoReturn(s_dialog, _
                    VB.vbInformation, _
                    "", _
                    MMB2.ME, 2, 0, 0, "", "", "")

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdEditAbbrevDb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditAbbrevDb.Click
        ' edit the abbreviation database

        Static EnterFlag As Boolean = False
        ' The result is ignored; the text is reparsed after every edit, since the database may
        ' have changed what the tokens resolve to.
        Dim ReturnFlag As Boolean '  dummy

        ' protect against re-entry
        ' --------------------------------------------
        If EnterFlag Then Exit Sub
        EnterFlag = True

        Try

            Call AbbreviationDatabase.EditDatabase(ReturnFlag)

            Call MeParse()

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

        EnterFlag = False

    End Sub

    Private Sub cmdEditListDb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditListDb.Click

        Static EnterFlag As Boolean = False

        ' protect against re-entry
        ' --------------------------------------------
        If EnterFlag Then Exit Sub
        EnterFlag = True

        Try

            Call ListDatabaseEdit()

            Call MeParse()

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

        EnterFlag = False

    End Sub

    Private Sub cmdEditParseDb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditParseDb.Click

        Static EnterFlag As Boolean = False
        Dim ReturnFlag As Boolean '  dummy

        ' protect against re-entry
        ' --------------------------------------------
        If EnterFlag Then Exit Sub
        EnterFlag = True

        Try

            Call ParseDatabaseEdit(ReturnFlag)

            Call MeParse()

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

        EnterFlag = False

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Me.Close()

    End Sub

    Private Sub cmdParseIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParseIt.Click

        Call MeParse()

    End Sub

    Private Sub cmdSwapHeadsAndSides_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSwapHeadsAndSides.Click

        Try

            ' The swapped text is reparsed at once so the grid matches the box.
            Text1.Text = SwapHeadsAndSides(Text1.Text)

            Call MeParse()

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, Me.Shown
        Try

            ' Activated fires on every activation, so this flag limits the setup to the first one
            ' after Load sets it.
            If ThisFormFtt Then
                ThisFormFtt = False '         only do the following once

                ' fill in the parse results
                ' ------------------------------
                Call ParseStrDisable()

                Call CheckBoxSetValue(chkResolveAbbrev, True)

                Text1.SelectAll()

                Call SetFocusTo(Text1)

            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub ParseStrDisable()

        lblReconstructedStringHeader.Visible = False
        txtReconstructedString.Visible = False
        lblHandleListHeader.Visible = False
        txtHandleList.Visible = False
        cmdCopyToClipboard.Visible = False
        lblParsedLevelHeader.Visible = False
        lblParsedLevelText.Visible = False
        GridControl1.Visible = False
        lblResults.Visible = False

    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode


        Select Case KeyCode

            ' KeyPreview is on, so Ctrl+H copies the handle list from whichever control has focus.
            Case System.Windows.Forms.Keys.H

                If eventArgs.Control Then

                    eventArgs.Handled = True

                    Call MeCopyToClipboard()

                End If

        End Select

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '   fills in the parse results

        ThisFormFtt = True

        Try

            Call HandlerAddCloseFormOnEscapeOrControlQ(CType(Me, Form))

            Call FormSetIcon(Me, 237)
            Call ButtonSetPicture(cmdClear, 32, 0)
            Call ButtonSetPicture(cmdBigEdit, 8, 0)
            Call ButtonSetPicture(cmdEditParseDb, 8, 0)
            Call ButtonSetPicture(cmdEditAbbrevDb, 8, 0)
            Call ButtonSetPicture(cmdEditListDb, 8, 0)
            Call ButtonSetPicture(cmdClose, 117, 0)

            ' This restores the text saved by FormClosed from the last parse.
            ParseStrText = RegistryReadString(REG_STR_TO_PARSE, "")

            Call BlueOrBlackInitAll(CType(Me, Form), 1)

            Text1.Text = ParseStrText
            txtReconstructedString.Text = ""
            txtHandleList.Text = ""
            lblParsedLevelText.Text = ""

            Call SelectAllOnEnterTextBox(Text1)

            ' Without private menus the C-tags option is hidden and cleared, so the C-tags branch
            ' in MeParseStr never runs.
            If Not PrivateMenusVisible Then
                chkCTagsOnly.Visible = False
                Call CheckBoxSetValue(chkCTagsOnly, False)
            End If

            ' init allowing for popup
            ' -----------------------------
            Call GridInit()

            Call FormPropertiesRestoreNew(CType(Me, Form), Me.Name, 0)


        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

        ' This is set even if part of the load failed, and cleared only in FormClosed.
        ParseStrLoadedFlag = True

    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        Dim yTarget As Integer
        Dim xTarget As Integer
        Dim y As Integer
        Dim yTextBox As Integer
        Dim width As Integer

        Try

            Call GetScaleWidthHeight(CType(Me, Form), xTarget, _
                                     600, yTarget, _
                                     421)

            ' The text box grows by one pixel for every 5 pixels of height past 464. For example,
            ' yTarget = 669 gives (669 - 464) \ 5 + 41 = 82.
            Dim nHeightTextBox As Integer = ZeroOrGreaterInt32((yTarget - 464) \ 5) + 41

            txtReconstructedString.Height = nHeightTextBox

            ' label RowY = 0
            ' ------------------------------------
            Call LabelMove(lblStringToParse, 16, 8, -1)

            ' check box text1
            ' ------------------------------------
            y = xTarget - 16 - chkResolveAbbrev.Width
            Call CheckBoxMove(chkResolveAbbrev, y, 0)

            yTextBox = (lblStringToParse.Top + lblStringToParse.Height)

            ' text1
            ' ------------------------------------
            width = ZeroOrGreaterInt32(CInt(xTarget - 2 * 16))
            Call Text1.SetBounds(16, yTextBox, width, nHeightTextBox)

            ' row parse result buttons
            ' --------------------------------------
            y = 16  '  xmargin
            yTextBox = Text1.Top + Text1.Height + 8

            Call ButtonMove(cmdParseIt, y, _
                             yTextBox, -1)
            y = y + cmdParseIt.Width + 8

            Call ButtonMove(cmdSwapHeadsAndSides, y, _
                             yTextBox, -1)
            y = y + cmdSwapHeadsAndSides.Width + 8

            Call ButtonMove(cmdClear, y, _
                             yTextBox, -1)
            y = y + cmdClear.Width + 8

            Call ButtonMove(cmdBigEdit, y, _
                             yTextBox, -1)

            ' The three database buttons are right-aligned, but never start less than 8 pixels
            ' past cmdBigEdit on a narrow form.
            y = xTarget - cmdEditListDb.Width - 8 - cmdEditAbbrevDb.Width - 8 - cmdEditParseDb.Width - 16

            If y < cmdBigEdit.Left + cmdBigEdit.Width + 8 Then
                y = cmdBigEdit.Left + cmdBigEdit.Width + 8
            End If

            Call ButtonMove(cmdEditParseDb, y, _
                             yTextBox, -1)
            y = y + cmdEditParseDb.Width + 8

            Call ButtonMove(cmdEditAbbrevDb, y, _
                            yTextBox, -1)
            y = y + cmdEditAbbrevDb.Width + 8

            Call ButtonMove(cmdEditListDb, y, _
                 yTextBox, -1)

            ' gridview
            ' -------------------------------------
            Dim yGridTop As Integer = cmdEditListDb.Top + cmdEditListDb.Height + 16

            ' Height is left out of BoundsSpecified, so the 0 is ignored. The grid's height is set
            ' at the end, once the lower controls are placed.
            GridControl1.SetBounds(16, yGridTop, _
                                   width, _
                                   0, _
                                   Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y Or Windows.Forms.BoundsSpecified.Width)

            ' label row for results
            ' -------------------------------------
            yTextBox = CInt(yGridTop - lblResults.Height)

            Call LabelMove(lblResults, 16, yTextBox, -1)

            y = lblResults.Left + lblResults.Width + 2 * 16


            ' parsed level label, and text
            ' ------------------------------------
            Call LabelMove(lblParsedLevelHeader, y, yTextBox, -1)

            y = y + lblParsedLevelHeader.Width + 2 * 4

            Call LabelMove(lblParsedLevelText, y, _
                                yTextBox - 3, -1)

            ' close button
            ' --------------------------------------
            y = xTarget - 16 - cmdClose.Width
            ' From here the lower controls are stacked bottom-up from the Close button: handle
            ' list, its label, reconstructed text, its label.
            yTextBox = CInt(yTarget) - 16 - CInt(cmdClose.Height)
            Call ButtonMove(cmdClose, y, yTextBox, -1)
            ' The C-tags check box shares the Close button's row.
            chkCTagsOnly.Top = yTextBox

            yTextBox = cmdClose.Top - 16 - txtHandleList.Height

            width = ZeroOrGreaterInt32(CInt(xTarget - 2 * 16))
            txtHandleList.SetBounds(16, yTextBox, _
                                        width, _
                                        0, _
                                        Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y Or Windows.Forms.BoundsSpecified.Width)

            ' label handle list
            ' --------------------------------------
            yTextBox = yTextBox - lblHandleListHeader.Height

            Call LabelMove(lblHandleListHeader, 16, yTextBox, -1)

            cmdCopyToClipboard.Top = yTextBox - 4

            ' txt box reconstructed string
            ' --------------------------------------
            yTextBox = yTextBox - 2 * 4 - txtReconstructedString.Height

            txtReconstructedString.SetBounds(16, yTextBox, _
                                        width, _
                                        0, _
                                        Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y Or Windows.Forms.BoundsSpecified.Width)

            ' label reconstructed string
            ' --------------------------------------
            yTextBox = yTextBox - lblReconstructedStringHeader.Height

            Call LabelMove(lblReconstructedStringHeader, 16, yTextBox, -1)

            ' grid display
            ' --------------------------------------
            yTextBox = yTextBox - 16
            ' The grid fills the gap between its top and 16 pixels above the reconstructed-string
            ' label, and never goes negative on a short form.
            Dim height As Integer = ZeroOrGreaterInt32(yTextBox - yGridTop)
            GridControl1.Height = height

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'get rid of form

        Try

            Call RegistryWriteString(REG_STR_TO_PARSE, ParseStrText)
            Call FormPropertiesSaveNew(CType(Me, Form), Me.Name)

            ParseStrLoadedFlag = False
            ' The shared reference is cleared together with the loaded flag so both agree that no
            ' parse form is open.
            FormParseStr = Nothing

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged

        Dim i_size As Integer

        Try

            ' intended to use this to control whether or not the parse button can be active
            ' that is if they are blank dont allow them to do any parsing
            ' -----------------------------------------------------------------------------------------

            i_size = Len(Text1.Text.Trim())

            ' A blank or whitespace-only text disables Parse, Swap and Clear.
            Dim b_enabled As Boolean = (i_size > 0)

            cmdParseIt.Enabled = b_enabled
            cmdSwapHeadsAndSides.Enabled = b_enabled
            cmdClear.Enabled = b_enabled

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub Text1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.DoubleClick

        Call MeBigEdit()

    End Sub

    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        Select Case KeyAscii

            ' Enter parses instead of adding a line, even though Text1 is multiline and accepts
            ' Return.
            Case System.Windows.Forms.Keys.Return
                ' return key
                ' -----------
                eventArgs.Handled = True

                Call MeParse()

            Case System.Windows.Forms.Keys.Escape
                ' escape key
                ' -----------
                eventArgs.Handled = True
                Me.Close()

            ' Character code 1 is what Ctrl+A produces in KeyPress.
            Case 1
                ' control-a
                ' ----------------

                eventArgs.Handled = True

                TextBoxHighlight(Text1)

        End Select

    End Sub

    Private Sub MeParseStr()

        Dim StringToParse As String
        Dim TextString As String = String.Empty
        Dim i As Integer
        Dim NLess1 As Integer
        Dim TotalCount As Integer
        Dim HandleList(200) As Short
        Dim OneHandleToUse As Short
        Dim i_keep_list As Boolean
        Dim CallType As String
        Dim LevelStr As String
        Dim CallLevelIndex As Integer
        Dim HandleListStr As String

        Dim NewRow As DataRow

        Try

            ' something has changed, re-do it
            ' -------------------------------------

            ' if the text box is empty then disable the window
            ' -------------------------------------------------

            StringToParse = Text1.Text.Trim()
            ' Writing the trimmed text back raises TextChanged, which refreshes the enabled state
            ' of Parse, Swap and Clear.
            Text1.Text = StringToParse

            ' Whitespace-only input hides every result control and leaves the previous grid
            ' contents in place, out of sight.
            If StringToParse.Length <= 0 Then
                Call ParseStrDisable()
                Exit Sub
            End If

            ' should it resolve abbreviations?? default true
            ' -----------------------------------

            If CheckBoxIsChecked(chkResolveAbbrev) Then
                ' Abbreviation expansion runs before the C-tags step and the parse, so both see
                ' the expanded text.
                Call AbbreviationDatabase.AbbreviationsExpandInsideString(StringToParse, 0, 1)
            End If

            ' should it only work with the C tags lists?
            ' -----------------------------------------------------------

            If CheckBoxIsChecked(chkCTagsOnly) Then
                StringToParse = CTagsAltContentOnly(StringToParse, "Parse String")
            End If

            ' parse the string into a handle list
            ' -----------------------------

            Call ParseTextString(StringToParse, TextString, _
                                        TotalCount, _
                                        HandleList, 1)

            ' Only the C-tags path deduplicates, reorders and filters the list. Otherwise the grid
            ' shows the handles in the order the parse produced them, duplicates included.
            If CheckBoxIsChecked(chkCTagsOnly) Then
                ' the c-tags list has a lot of duplicates in it (brace modifiers as examples)
                ' so just leave 1 single copy
                ' this section forces a re-ordering of the list

                ' sort the list first
                ' ------------------------------------------
                Call System.Array.Sort(HandleList, 1, TotalCount)


                ' then go thru the list looking for dupes
                ' ----------------------------------------

                Dim LastValue As Short = -111

                NLess1 = 0

                ' Removes duplicates in place. This only works because the list was just sorted,
                ' so equal handles sit next to each other. NLess1 never passes i, so each write
                ' lands on a slot already read. For example, 5,5,7,9,9 becomes 5,7,9 with a count
                ' of 3.
                For i = 1 To TotalCount

                    If HandleList(i) <> LastValue Then

                        LastValue = HandleList(i)

                        NLess1 = NLess1 + 1

                        HandleList(NLess1) = LastValue

                    End If
                Next

                ' update the total count
                ' ---------------------------

                TotalCount = System.Convert.ToInt16(NLess1)

                ' The bound is TotalCount, so slots 0 to TotalCount exist and only 1 to TotalCount
                ' are filled, matching HandleList's 1-based use.
                Dim ValueNormalized(TotalCount) As Integer

                ' set the normalized values
                ' ------------------------------

                For i = 1 To TotalCount

                    LevelStr = LevelIndToLevelStr(ListDatabase.HandleToLevelIndex(HandleList(i)), 0)
                    ValueNormalized(i) = LevelIndexNormalizedFromLevelStr(LevelStr)

                Next

                ' next, use the sort function to sort the handle list with a companion array of numbers
                ' --------------------------------------------------------------------------

                Dim NewIndex(TotalCount) As Integer
                Dim OldIndex(TotalCount) As Integer

                ' The level values are built from HandleList in its deduplicated order, so these
                ' two sorts must run after the duplicate pass and before the filter below.
                Call QI4Sort(ValueNormalized, TotalCount, _
                                NewIndex, OldIndex)

                Call QISort2(HandleList, TotalCount, _
                               OldIndex, NewIndex)

                ' remove all handles that are not sd or patter
                ' ------------------------------------------------

                NLess1 = 0

                ' This is the same in-place compaction: kept handles slide down to the front and
                ' the tail beyond the new count is ignored.
                For i = 1 To TotalCount

                    i_keep_list = True  '   default set true

                    LevelStr = LevelIndToLevelStr(ListDatabase.HandleToLevelIndex(HandleList(i)), 0)

                    ' Anything whose normalized level is at or below PL is dropped, as is any of
                    ' the call types listed below.
                    If LevelIndexNormalizedFromLevelStr(LevelStr) <= LevelIndexNormalizedFromLevelStr("PL") Then i_keep_list = False

                    CallType = ListDatabase.HandleToCallType(HandleList(i))
                    Select Case CallType

                        Case "D", "I", "Z", "@", "?", ":"

                            i_keep_list = False

                    End Select

                    If i_keep_list Then

                        OneHandleToUse = HandleList(i)
                        NLess1 = NLess1 + 1
                        HandleList(NLess1) = OneHandleToUse

                    End If
                Next

                ' set to the correct size
                TotalCount = System.Convert.ToInt16(NLess1)

            End If
            ' only keeping the sd and patter calls


            ' populate the gridcontrol datatable
            ' ---------------------------------------

            Call XtraGridPopulateBefore(GridControl1, GridDataTable)

            ' NLess1 is reused here as the row counter. Its value from the C-tags passes is not
            ' needed past the count already stored in TotalCount.
            For NLess1 = 1 To TotalCount

                NewRow = Me.GridDataTable.NewRow

                NewRow.Item(FIELDNAME_HANDLE) = HandleList(NLess1)

                NewRow.Item(FIELDNAME_TYPE) = ListDatabase.HandleToCallType(HandleList(NLess1))
                NewRow.Item(FIELDNAME_LEVEL) = ListDatabase.HandleToLevelIndex(HandleList(NLess1))
                NewRow.Item(FIELDNAME_TEXT) = ListDatabase.HandleToCallName(HandleList(NLess1))
                NewRow.Item(FIELDNAME_PARTS) = ListDatabase.HandleToNPart(HandleList(NLess1))
                NewRow.Item(FIELDNAME_DANCERS) = ListDatabase.HandleToNDancer(HandleList(NLess1))

                NewRow.Item(FIELDNAME_FLAGS) = ListFlagValToFlagStr(ListDatabase.HandleToFlagMask(HandleList(NLess1)))

                Dim i_coopweek As Integer = ListDatabase.HandleToCoopWeek(HandleList(NLess1))

                ' A week of zero, or one that fails the check, leaves the cell empty rather than
                ' showing 0.
                If IsValidCoopWeek(i_coopweek) And i_coopweek > 0 Then
                    NewRow.Item(FIELDNAME_COOP_WEEK) = i_coopweek
                End If

                Dim i_coopmodule As Integer = ListDatabase.HandleToCoopModule(HandleList(NLess1))

                If IsValidCoopModule(i_coopmodule) And i_coopmodule > 0 Then
                    NewRow.Item(FIELDNAME_COOP_MODULE) = i_coopmodule
                End If

                ' ID is the 1-based position in HandleList. The grid is sorted ascending on this
                ' hidden column and user sorting is off, so rows always appear in list order.
                NewRow.Item(FIELDNAME_HIDDEN_INDEX) = NLess1

                Me.GridDataTable.Rows.Add(NewRow)

            Next

            Call XtraGridPopulateAfter(GridControl1, GridDataTable)

            Call XtraGridSelectByUniqueId(GridControl1, 1, 3)

            ' make the whole array visible
            ' --------------------------------
            GridControl1.Visible = True
            lblResults.Visible = True

            ' make the level text box visible
            ' -----------------------------------------
            If Len(TextString) > 0 Then
                lblReconstructedStringHeader.Text = "Unknown tokens"
                txtReconstructedString.Text = TextString
                txtHandleList.Text = ""
                lblParsedLevelHeader.Visible = False
                lblParsedLevelText.Visible = False
            Else
                ' The level and reconstructed text come from the list after any C-tags filtering,
                ' not from the raw parse.
                CallLevelIndex = HandleListToLevelIndex(HandleList, TotalCount)
                With lblParsedLevelText
                    .Text = LevelIndToLevelStr(CallLevelIndex, 1)
                    .Visible = True
                End With
                lblParsedLevelHeader.Visible = True

                lblReconstructedStringHeader.Text = "Reconstructed string"

                txtReconstructedString.Text = HandleListToCallName(HandleList, TotalCount)

                HandleListStr = ""

                ' This builds a comma list with no trailing comma. For example, handles 12, 40 and
                ' 7 give "12,40,7".
                For NLess1 = 1 To TotalCount
                    If NLess1 > 1 Then HandleListStr = HandleListStr & ","
                    HandleListStr = HandleListStr & HandleList(NLess1).ToString()
                Next

                txtHandleList.Text = HandleListStr

            End If

            ' make visible the call handle list
            ' ------------------------------------
            lblReconstructedStringHeader.Visible = True
            txtReconstructedString.Visible = True
            txtReconstructedString.SelectionStart = 0
            lblHandleListHeader.Visible = True
            cmdCopyToClipboard.Visible = True 'Added 12-22-2011
            txtHandleList.Visible = True
            txtHandleList.SelectionStart = 0

            With Text1
                .SelectionStart = 0
                .SelectionLength = 0
            End With

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub MeBigEdit()

        Dim ReturnFlag As Boolean

        Call BigEditTextBox("String to Parse", _
                                Text1, _
                                EnumBigEditIconIndex.PENCIL, _
                                ReturnFlag, _
                                1, _
                                "")

        ' The text is reparsed only when the big editor reports a change.
        If ReturnFlag Then Call MeParse()

    End Sub

    Private Sub MeParse()

        Try

            ' Close stays disabled while parsing. MeParseStr catches its own exceptions, so the
            ' line below re-enables Close even after a failed parse.
            cmdClose.Enabled = False

            Call MeParseStr()

            '   NOTE: the flag has to be re-set AFTER the MeParseStr because the system is for some reason restting it to false even if my code had set it correctly before.
            '         I think it has say it cant be true until the event MeParse exits. So put it here so that all the calls in MeParseStr will get the correct state of the
            '         cmdClose button

            cmdClose.Enabled = True

            ' This is the only place ParseStrText is updated, and it is what gets saved on close.
            ' Text edited but never parsed is not kept.
            ParseStrText = Text1.Text.Trim()

            Call SetFocusTo(Text1)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub txtHandleList_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtHandleList.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        Select Case KeyCode

            Case System.Windows.Forms.Keys.A

                If eventArgs.Control Then
                    '   control-a?
                    '   --------------
                    eventArgs.Handled = True

                    Call TextBoxHighlight(txtHandleList)

                    Exit Sub

                End If


        End Select

    End Sub

    Private Sub txtReconstructedString_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtReconstructedString.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        Select Case KeyCode

            Case System.Windows.Forms.Keys.A

                If eventArgs.Control Then
                    '   control-a?
                    '   --------------
                    eventArgs.Handled = True

                    Call TextBoxHighlight(txtReconstructedString)

                    Exit Sub

                End If


        End Select

    End Sub

    Private Sub GridInit()

        Try

            ' grid init
            ' -----------------

            MeGridInfo = New clsGridDataInformation

            With MeGridInfo

                .ColumnAdd(FIELDNAME_HANDLE, 64, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_TYPE, 64, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_LEVEL, 64, -1, "", 65, "")
                .ColumnAdd(FIELDNAME_TEXT, 315, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_PARTS, 72, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_DANCERS, 88, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_FLAGS, 88, -1, "", 1024, "")
                ' The ID column has width 0: it stays hidden but still drives row order and
                ' selection.
                .ColumnAdd(FIELDNAME_HIDDEN_INDEX, 0, -1, "", 1, "ID #")
                .ColumnAdd(FIELDNAME_COOP_WEEK, 88, -1, "", 193, "Coop Week")
                .ColumnAdd(FIELDNAME_COOP_MODULE, 88, -1, "", 193, "Coop Module")

            End With

            Call XtraGridInitGridView(GridControl1, "", 577, 4)

            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, GifImageList, FIELDNAME_HIDDEN_INDEX)

            ' disable the column filtering
            ' -------------------------------
            Call XtraGridColumnFiltersEnable(GridControl1, False)

            ' This must sort on the hidden ID column; sorting on any shown column would break the
            ' link between row order and HandleList order.
            Call XtraGridSortByColumn(GridControl1, FIELDNAME_HIDDEN_INDEX, XtraGridRout1X.XtraGridSort.Ascending, True)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try


    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell

        Try

            Call LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub GridView1_CustomDrawGroupRow(sender As Object, e As RowObjectCustomDrawEventArgs) Handles GridView1.CustomDrawGroupRow

        Call LevelCustomDrawGroupRow(sender, e, FIELDNAME_LEVEL)

    End Sub

    Private Sub GridView1_ShowFilterPopupListBox(sender As Object, e As FilterPopupListBoxEventArgs) Handles GridView1.ShowFilterPopupListBox

        Call LevelsXtraGridShowFilterPopupListBox(FIELDNAME_LEVEL, sender, e)

    End Sub

    Private Sub chkCTagsOnly_CheckedStateChanged(sender As Object, e As EventArgs) Handles chkCTagsOnly.CheckStateChanged

        Call MeParse()

    End Sub

End Class
