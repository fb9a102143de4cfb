Imports VB = Microsoft.VisualBasic
Imports system.IO
Imports System.Windows.Forms

Imports System.data.oledb
Imports System.Math
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base

Partial Friend Class frmMyMsgBox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LIL members are numbered implicitly from 0 in declaration order. Inserting or moving a
    ''' member shifts the value of every member after it.
    ''' </summary>
    Private Enum LIL
        CFS

        EDIT


        YES
        NO

        CLOSE
        ABORT

        FIND
        FIND_PREVIOUS
        FIND_NEXT

        SAVE_AS
        PRINT
        PROPERTIES

        FONT
        EDIT_TEXT

        REFRESH
        REPLACE

        PAGE_SETUP
        SCROLL_TOP
        SCROLL_BOTTOM

        BUG

        COPY
        CUT
        PASTE
        DELETE

        UNDO
        REDO

        SELECT_ALL
        SELECT_NONE

        ZOOM_IN
        ZOOM_OUT
        ZOOM_100

        LINE_NUMBER
        [NEW]
        NOTEPAD

    End Enum

    ''' <summary>
    ''' IM is numbered the same way as LIL, starting at 0, so the order of the members fixes each
    ''' value.
    ''' </summary>
    Private Enum IM
        REFRESH

        SAVE_AS
        PRINT
        FONT

        EDIT_TEXT
        OPEN_WITH

        FIND
        FIND_PREVIOUS
        FIND_NEXT
        REPLACE

        PROPERTIES

        ZOOM_IN
        ZOOM_OUT
        ZOOM_100

        SCROLL_TOP
        SCROLL_BOTTOM

        LINE_NUMBER
        dimension
    End Enum



    ''' <summary>
    ''' Builds the 100 line-number labels at run time. They share one Courier New 8 font with the
    ''' hidden width label, the status label and lblNRow.
    ''' </summary>
    Private Sub InitializeControlArrays()
        Try

            Dim i As Integer
            Dim NewFont As font

            NewFont = New Font("Courier New", 8, FontStyle.Regular)
            lblHiddenLineNumberWidth.Font = NewFont

            ' Layout is suspended while 100 controls are added, so the form lays out once at
            ' ResumeLayout instead of once per Add.
            SuspendLayout()

            ' ReDim with an upper bound of 100 makes 101 slots. Slot 0 stays Nothing, so any loop
            ' over the labels must start at 1.
            ReDim lblLineNumber(MAX_N_LINE_NUMBER)

            Dim NewSize As New System.Drawing.Size(63, 14)
            Dim NewLocation As New System.Drawing.Point(0, 0)

            For i = 1 To MAX_N_LINE_NUMBER


                lblLineNumber(i) = New System.Windows.Forms.Label
                With lblLineNumber(i)
                    .AutoSize = False
                    .TextAlign = Drawing.ContentAlignment.TopRight
                    .BackColor = System.Drawing.SystemColors.Control
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Name = PREFIX_LBL_LINE_NUMBER & i
                    .Size = NewSize
                    .Text = "lbl" & i
                    ' Every label starts at (0, 0). Only the size is fixed here.
                    .Location = NewLocation
                    .Font = NewFont
                    .Visible = True

                End With
                Me.Controls.Add(lblLineNumber(i))

            Next

            ToolStripStatusLabel1.Font = NewFont
            lblNRow.Font = NewFont

            ResumeLayout()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuGoToLine_Click(sender As Object, e As EventArgs) Handles mnuGoToLine.Click
        MeGoToLine()
    End Sub

    Private Sub MeGoToLine()
        Try

            Dim nColumn As Integer
            Dim GotoRow As Integer
            Dim nRow As Integer

            With RichTextBox1

                ' The index of the last line plus one is the line count. For example, "a" & vbLf &
                ' "b" & vbLf & "c" gives index 2, so 3. Empty text gives 1, so the range below is
                ' never empty.
                nRow = .GetLineFromCharIndex(.Text.Length) + 1

            End With

            Dim OkFlag As Boolean

            RtfGetRowAndColumn(RichTextBox1, GotoRow, nColumn)

            ' The prompt starts at the caret's current line and accepts 1 to nRow.
            AskInt32("Go To Line #", "Enter line #", GotoRow, OkFlag, 1, nRow, 70, AskIntNewX.Ask2IconIndex.LINE_NUMBER)

            If Not OkFlag Then Exit Sub

            ' GoToIpFlag is True only across the two scroll calls. The labels are renumbered after
            ' it is cleared.
            GoToIpFlag = True

            ' The entered line number is 1-based, and one is subtracted from it before it is
            ' passed.
            RtfSetTopLine(RichTextBox1, GotoRow - 1)
            RtfMaximizeVisibleLines(RichTextBox1)

            GoToIpFlag = False
            UpdateLineNumberValues()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSaveScreenshot_Click(sender As Object, e As EventArgs) Handles mnuSaveScreenshot.Click
        MeSaveScreenshot()
    End Sub

    Private Sub mnuPopupSaveScreenshot_Click(sender As Object, e As EventArgs) Handles mnuPopupSaveScreenshot.Click
        MeSaveScreenshot()
    End Sub

    Private Sub MeSaveScreenshot()
        Try

            Dim UserSelectPathnameFlag As Boolean
            Dim PathnameScreenshot As String
            Dim CancelFlag As Boolean

            ' The default name is the window caption with illegal filename characters removed plus
            ' .png, in OutputFolder. The user may change it in the next step.
            PathnameScreenshot = FolderAndFilename(OutputFolder, RemoveIllegalFilenameCharacters(Text) & ".png")

            GetOutputPathnameForImage(PathnameScreenshot, UserSelectPathnameFlag, 0)
            If Not UserSelectPathnameFlag Then Exit Sub

            FormScreenshotSave(Me, PathnameScreenshot, CancelFlag, 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub mnuOpenWithNotepad_Click(sender As Object, e As EventArgs) Handles mnuOpenWithNotepad.Click
        MeOpenWithNotepad()
    End Sub

    Private Sub MeOpenWithNotepad()
        Try
            Dim sDoc As String

            ' RichTextBox.Text separates lines with a single LF, so the text goes through the fix
            ' helper before it leaves the control.
            sDoc = RtfTextWithCrlfFix(RichTextBox1)
            OpenWithNotepad(sDoc)

            ' The flag is set before Close because Close raises the closing events at once.
            ' Anything reading the flag there must already see True.
            SkipCloseConfirmationFlag = True
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuPopupOpenWithNotepad_Click(sender As Object, e As EventArgs) Handles mnuPopupOpenWithNotepad.Click
        MeOpenWithNotepad()
    End Sub

    Private Sub cmdNewDance_Click(sender As Object, e As EventArgs) Handles cmdNewDance.Click
        SelectButton(MYMSGBOXX.MyMsgboxResponseEnum.NEW_DANCE)
    End Sub

    Private Sub MeSaveToClipboard()
        ' Copies only the selected text, not the whole document.
        ClipboardTextSet(RtfSelectedTextWithCrlfFix(RichTextBox1), 0)
    End Sub

End Class
