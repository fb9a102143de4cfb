Option Explicit On
Option Strict On

Imports VB = Microsoft.VisualBasic
Friend Class frmDanceDocumentSelect
    Inherits System.Windows.Forms.Form

    '==========================================================================================
    '   User data
    '==========================================================================================
    Public DocumentIndex As Integer             'input for the index of the document
    Public FormCaption As String                '   used as form's caption
    ''' <summary>
    ''' Also the result: overwritten with the box text when OK completes.
    ''' </summary>
    Public DocumentTitle As String              '   default document title
    Public DocumentPathname As String           '   default document pathname

    ''' <summary>
    ''' Stays False unless MeOk completes; Load clears it on each showing.
    ''' </summary>
    Public OkayPressedFlag As Boolean           ' true if ok was pressed

    Private ThisFormFtt As Boolean = True   'flag for first time through this form

    '==========================================================================================
    '   Pathname selection
    '==========================================================================================

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        GetPathX.TxtBrowseInputPathname("Document", txtPathname)
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdDocumentClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDocumentClear.Click
        txtTitle.Text = ""
        txtPathname.Text = ""
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    ''' <summary>
    ''' Confirms the dialog. A blank pathname returns without closing and leaves OkayPressedFlag
    ''' False. A blank title becomes "Untitled"; a non-blank title is stored as typed, untrimmed.
    ''' </summary>
    Private Sub MeOk()
        Dim SaveTitle As String
        Dim SavePathname As String

        Try
            SavePathname = txtPathname.Text.Trim
            If String.IsNullOrEmpty(SavePathname) Then
                Exit Sub
            Else
                ' The trimmed pathname is written back so DocumentPathname is read from the box
                ' without spaces.
                txtPathname.Text = SavePathname
            End If

            SaveTitle = txtTitle.Text.Trim
            If String.IsNullOrEmpty(SaveTitle) Then
                txtTitle.Text = "Untitled"
            End If

            Me.DocumentTitle = txtTitle.Text
            Me.DocumentPathname = txtPathname.Text

            ' Set before Close so the caller sees it once the dialog returns.
            Me.OkayPressedFlag = True
            Me.Close()

        Catch ex As Exception
            ' On an error the dialog stays open and the flag is not set.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdView.Click
        Dim SaveTitle As String
        Dim SavePathname As String

        Try
            SavePathname = txtPathname.Text.Trim
            ' The trimmed pathname is used for viewing but not written back to the box.
            If SavePathname.Length > 0 Then
                SaveTitle = txtTitle.Text.Trim
                MusicX.MusicDocumentView(SavePathname, SaveTitle, MusicX.EnumDocViewType.Document, 0)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '==========================================================================================
    '   Form
    '==========================================================================================
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' Activated runs each time the dialog regains focus, for example after a list dialog
        ' closes, so the button state is refreshed each time. The title box gets focus only the
        ' first time.
        Try
            If ThisFormFtt Then
                ThisFormFtt = False
                Misc.SetFocusTo(txtTitle)
            End If
            UpdateAfterDocumentChange()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim SaveMe As String

        ' Reset here so a reused instance gets focus on the title again.
        ThisFormFtt = True
        Try
            '   initialization
            OkayPressedFlag = False

            '   set icons and buttons
            SetPictureRout.FormSetIcon(Me, 0)
            SetPictureRout.ButtonSetPicture(cmdDocumentClear, 32, 0)
            SetPictureRout.ButtonSetPicture(cmdListEdit, 8, 0)
            SetPictureRout.ButtonSetPicture(cmdAddList, 67, 0)
            SetPictureRout.ButtonSetPicture(cmdListNew, 70, 0)
            SetPictureRout.ButtonSetPicture(cmdBrowse, 2, 0)
            SetPictureRout.ButtonSetPicture(cmdView, 124, 0)

            '   caption
            SaveMe = FormCaption
            Me.Text = SaveMe

            '   controls
            Me.lblDocumentPathname.Text = "&Document #" & CStr(DocumentIndex)

            '   get document info if present
            txtTitle.Text = DocumentTitle
            ' Setting this raises TextChanged, which sets the button state before the form is
            ' shown.
            txtPathname.Text = DocumentPathname

            SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtTitle)

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '   Shortcut - add a selected list
    Private Sub cmdAddList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddList.Click
        Dim ListName As String
        Dim HtmlPathname As String

        Try
            ListName = LISTROUTX.ListSelect(0)

            If ListName.Length > 0 Then
                HtmlPathname = String.Empty
                ' The pathname is filled by reference; if it comes back empty no file is written
                ' and the fields are left alone.
                CsdsX.InitOutputPathname(HtmlPathname, "CSDS list " & ListName & ".html")

                If HtmlPathname.Length > 0 Then
                    LISTPRT2X.ListCreateHtmlDocument(ListName, "", HtmlPathname, 0)

                    txtTitle.Text = ListName & " list"
                    txtPathname.Text = HtmlPathname

                    ' Confirms without asking, unlike MeAddInfo.
                    MeOk()
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    'select new list (create a new database entry)
    Private Sub cmdListNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListNew.Click
        Dim ListName As String

        Try
            ListName = LISTROUTX.ListCreate()
            NorleniaMisc.FormSetFocus(Me)

            MeAddInfo(ListName)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    'select existing list to edit (select from a list of entries)
    Private Sub cmdListEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListEdit.Click
        Dim ListName As String                  'selected list

        Try
            ListName = LISTEDITX.ListSelectAndEditReturnListNamae()
            NorleniaMisc.FormSetFocus(Me)

            MeAddInfo(ListName)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes "list_&lt;name&gt;.html" for a new or edited list and asks before confirming. On No
    ''' the fields stay filled and the dialog stays open, so OK can still be pressed. An empty list
    ''' name does nothing.
    ''' </summary>
    Private Sub MeAddInfo(ByVal ListName As String)
        Dim HtmlPathnameForList As String       'produce a listing of the list
        Dim EntryTitle As String
        Dim Response As VB.MsgBoxResult
        Dim ExitMsg As String

        Try
            If ListName.Length > 0 Then
                HtmlPathnameForList = String.Empty
                CsdsX.InitOutputPathname(HtmlPathnameForList, "list_" & ListName & ".html")
                If HtmlPathnameForList.Length > 0 Then
                    ' Any earlier listing under this name is removed before it is written again.
                    FileRoutX.FileDelete(HtmlPathnameForList, 0)
                    EntryTitle = Csds2X.ListDatabase.DescriptionFromListName(ListName)
                    LISTPRT2X.ListCreateHtmlDocument(ListName, EntryTitle, HtmlPathnameForList, 0)

                    txtTitle.Text = EntryTitle
                    txtPathname.Text = HtmlPathnameForList

                    ExitMsg = EntryTitle & vbNewLine & ListName & vbNewLine & vbNewLine & "Add this list to the dance?"
                    Response = MyMsgBox2X.MyMsgBox2(ExitMsg, MsgBoxStyle.YesNo Or _
                                                           MsgBoxStyle.Question, _
                                                            "Add List to Dance", MyMsgBox2X.MMB2.MICROPHONE, 512, 0, 0, "", "", "")
                    If Response = MsgBoxResult.Yes Then
                        MeOk()
                    End If

                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Only the Clear button depends on the title; View and OK depend on the pathname alone.
    ''' </summary>
    Private Sub txtTitle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTitle.TextChanged
        Dim FlagHavePathname As Boolean
        FlagHavePathname = txtPathname.Text.Trim.Length > 0
        cmdDocumentClear.Enabled = FlagHavePathname Or txtTitle.Text.Trim.Length > 0

    End Sub

    Private Sub txtPathname_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPathname.TextChanged
        UpdateAfterDocumentChange()
    End Sub

    ''' <summary>
    ''' OK and View need a non-blank pathname, matching the check in MeOk.
    ''' </summary>
    Private Sub UpdateAfterDocumentChange()
        Dim FlagHavePathname As Boolean
        Dim FlagHaveTitle As Boolean

        Try
            FlagHavePathname = txtPathname.Text.Trim.Length > 0
            FlagHaveTitle = txtTitle.Text.Trim.Length > 0
            cmdDocumentClear.Enabled = FlagHavePathname Or FlagHaveTitle
            cmdView.Enabled = FlagHavePathname
            cmdOK.Enabled = FlagHavePathname

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a list for a level code and confirms at once. If FlagOK is False the fields are left
    ''' unchanged.
    ''' </summary>
    Private Sub MeLevelShortCut(ByVal LevelStr As String)
        Dim HtmlListTitle As String, HtmlPathname As String, FlagOK As Boolean
        Try
            HtmlListTitle = String.Empty
            HtmlPathname = String.Empty
            LISTROUTX.ListCreateTempHtmlPathname(LevelStr, HtmlListTitle, HtmlPathname, FlagOK)

            If FlagOK Then
                'sets fields
                txtTitle.Text = HtmlListTitle & " list"
                txtPathname.Text = HtmlPathname

                'do the work
                MeOk()
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdShortcutMs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutMs.Click
        MeLevelShortCut("MS")
    End Sub

    Private Sub cmdShortcutPl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutPl.Click
        MeLevelShortCut("PL")
    End Sub

    Private Sub cmdShortcutMsPl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutMsPl.Click
        ' The MS+PL button passes "PLBELOW", not "MSPL".
        MeLevelShortCut("PLBELOW")
    End Sub

    Private Sub cmdShortcutA1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutA1.Click
        MeLevelShortCut("A1")
    End Sub

    Private Sub cmdShortcutA2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutA2.Click
        MeLevelShortCut("A2")
    End Sub

    Private Sub cmdShortcutAdv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutAdv.Click
        ' The A1+A2 button passes "ADV".
        MeLevelShortCut("ADV")
    End Sub

    Private Sub cmdShortcutC1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutC1.Click
        MeLevelShortCut("C1")
    End Sub

    Private Sub cmdShortcutC2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutC2.Click
        MeLevelShortCut("C2")
    End Sub

    Private Sub cmdShortcutC3a_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutC3a.Click
        MeLevelShortCut("C3A")
    End Sub

    Private Sub cmdShortcutC3b_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutC3b.Click
        MeLevelShortCut("C3B")
    End Sub

    Private Sub cmdShortcutC3aC3b_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutC3aC3b.Click
        ' The C3A+C3B button passes "C3".
        MeLevelShortCut("C3")
    End Sub

    Private Sub cmdShortcutC4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShortcutC4.Click
        MeLevelShortCut("C4")
    End Sub

    ''' <summary>
    ''' Draws a separator at 60 design pixels down, from 0 to 608 across, scaled for DPI. At a
    ''' factor of 1.5 the line runs from x 0 to 912 at y 90.
    ''' </summary>
    Private Sub Me_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim NewX0 As Integer, NewX1 As Integer, NewY0 As Integer
        Dim ScaleFactorWidth As Single
        Dim ScaleFactorHeight As Single

        Try
            DpiRout.DpiGetScaleFactorsByForm(Me, ScaleFactorWidth, ScaleFactorHeight)

            NewX0 = Convert.ToInt32(0 * ScaleFactorWidth)
            NewX1 = Convert.ToInt32(608 * ScaleFactorWidth)
            NewY0 = Convert.ToInt32(60 * ScaleFactorHeight)

            PaintRout.PaintDrawLine(e, NewX0, NewY0, NewX1, NewY0, SystemColors.ControlText, 1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Fills the title from the selected file name and confirms at once. For "Plus-List-Extra"
    ''' (after the extension is removed), "-List" is found at 4, the name is cut to 9 characters,
    ''' "Plus-List", and the title becomes "Callerlab Plus Program". The pathname joins
    ''' CallerlabFolder with the name as selected, extension included.
    ''' </summary>
    Private Sub cmdCallerlabSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCallerlabSelect.Click
        Dim SelectedFil, FilNam As String, Ix As Integer
        Try
            SelectedFil = CallerlabListRout.CallerlabListSelect(0)
            If SelectedFil.Length > 0 Then
                '   yes, a file was specified
                FilNam = FileRoutX.RemoveFileExtension(SelectedFil)
                Ix = FilNam.IndexOf("-List")
                ' A match at position 0 is not cut, so a name starting with "-List" keeps its
                ' tail.
                If Ix > 0 Then
                    FilNam = FilNam.Substring(0, Ix + 5)
                End If

                Dim FileFullPath As String = FileRoutX.FolderAndFilename(CSDS1.CallerlabFolder, SelectedFil)
                txtTitle.Text = "Callerlab " & FilNam.Replace("-List", " Program")
                txtPathname.Text = FileFullPath
                MeOk()

            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
End Class
