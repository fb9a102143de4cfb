Option Compare Text

Friend Class frmBrowseForDatabase
    Inherits System.Windows.Forms.Form

    Private Const HISTORY_LIST_SIZE As Integer = 20

    Private Const MIN_WIDTH As Integer = 400
    Private Const MAX_WIDTH As Integer = 2000
    Private Const DEFAULT_WIDTH As Integer = 570

    Private Enum IM
        BROWSE
        REMOVE
        SORT
        CLEAR

        ''' <summary>
        ''' Keep last: it sizes TB, which gets indices 0 to 4.
        ''' </summary>
        dimension  'Number of button images
    End Enum

    ''' <summary>
    ''' Values index LocalImageList, so this order must match the SetKeyName order 0 to 3 in the
    ''' designer.
    ''' </summary>
    Private Enum LIL 'ListImagesList
        BROWSE
        REMOVE
        SORT
        CLEAR
    End Enum

    ''' <summary>
    ''' Toolbar1_ItemClicked matches a clicked item's Tag against these entries, so the BROWSE to
    ''' CLEAR entries must stay distinct.
    ''' </summary>
    Private TB(IM.dimension) As Integer

    Private ThisFormFtt As Boolean = True     'Run 1-time-only per-form-activation code

    Private DatabaseHistory As clsHistory

    Public FormCaption As String = String.Empty
    Public SelectedFlag As Boolean = False      'Whether OK button clicked
    Public DatabasePathname As String = String.Empty

    Public RegHistoryListName As String = "BrowseForDatabaseHistoryList"

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub
    Private Sub MeOk()
        Try
            ' Enter reaches here through Me_KeyDown, which ignores whether the button is disabled,
            ' so the empty-text check is repeated.
            If Not cmdOK.Enabled Then Return
            DatabasePathname = ComboBox1.Text.Trim

            ' Only an existing file is added to history and marks SelectedFlag; otherwise the
            ' dialog stays open.
            If Not NorleniaMisc.FileNotFound(String.Empty, DatabasePathname, "File", 1) Then
                DatabaseHistory.Add(DatabasePathname, "", "")
                SelectedFlag = True
                Me.Close()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Activated fires every time the form regains focus; the flag limits this to the first
        ' time.
        If ThisFormFtt Then
            ThisFormFtt = False
            ' Runs after Load has built the toolbar, so the Clear button state matches the initial
            ' text.
            MeUpdateButtons()
            NetMisc.FormResizeWidthOnly(Me, MIN_WIDTH, MAX_WIDTH)
            FormSizeX.FormMakeVisible(Me, 0)
        End If
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing by any route saves the history, not only after OK.
        DatabaseHistory.RegistryWrite()
        DatabaseHistory = Nothing
        If RegHistoryListName.Length > 0 Then
            ' The key must match the one read in Me_Load; an empty list name skips saving and
            ' restoring the width.
            RegistryX.RegistryWriteInt32(RegHistoryListName & "Width", Me.Width)
        End If
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so the form sees Enter before the combo box; Handled stops further
        ' processing.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            e.Handled = True
            MeOk()
        End If
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            SelectedFlag = False

            If FormCaption.Length > 0 Then
                Me.Text = FormCaption
            Else
                Me.Text = "Open Database"
            End If

            DatabaseHistory = New clsHistory
            With DatabaseHistory
                .MaxHistory = HISTORY_LIST_SIZE
                .RegistryKey = RegHistoryListName
                .RegistryRead("")
                .ComboBoxRefresh(ComboBox1, 4)
            End With

            If (String.IsNullOrEmpty(DatabasePathname)) Then
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(ComboBox1, 1, 1S)
            Else
                ComboBox1.Text = DatabasePathname
            End If

            ToolbarInitialize()
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            CenterRout.ButtonConsistentSpacing(True, Me.ClientRectangle.Width - 16, Me.cmdOK, Me.cmdCancel, Nothing, Nothing)

            If RegHistoryListName.Length > 0 Then
                RegistryX.RegistryRestoreWidth(Me, RegHistoryListName & "Width", MIN_WIDTH, MAX_WIDTH, DEFAULT_WIDTH)
            End If

            If Me.ParentForm Is Nothing Then
                FormSizeX.FormCenterOnScreen(Me, 0)
            Else
                FormSizeX.FormCenterOnParent(Me, Me.ParentForm)
            End If

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeBrowse()
        'Place in ComboBox1.Text a user selected Pathname
        Try
            Dim Caption As String
            Dim Filter As String
            Dim FilterIndex As Integer
            Dim FileWasSelected As Boolean
            Dim ReadonlyFlag As Boolean

            DatabasePathname = ComboBox1.Text
            Caption = Me.Text
            Filter = "All Files (*.*)|*.*|Microsoft Access Databases (*.*mdb)|*.*mdb"
            ' FilterIndex is 1-based, so 2 preselects the Access entry.
            FilterIndex = 2

            ' InStr is 1-based and Option Compare Text makes it case-insensitive, so "Open
            ' Database" becomes "Database". The length test keeps a bare "Open " from giving an
            ' empty caption.
            If InStr(Caption, "Open ") = 1 Then
                If Caption.Length > 5 Then
                    Caption = Caption.Substring(5)
                End If
            Else
                Caption = "Database File"
            End If

            Call GetInputPathname(Caption, DatabasePathname, Filter, FilterIndex, FileWasSelected, ReadonlyFlag, 128)
            ' A cancelled dialog leaves the combo text unchanged.
            If Not FileWasSelected Then Return
            ComboBox1.Text = DatabasePathname
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeRemove()
        Try
            With DatabaseHistory
                .DeleteByItemText(ComboBox1.Text, True)
                .ComboBoxRefresh(ComboBox1, 4)
            End With

            Call Misc.SetFocusTo(ComboBox1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSort()
        Try
            Dim PathFile As String

            ' Toggling Sorted can change the edit text, so it is saved and put back.
            PathFile = ComboBox1.Text
            ComboBox1.Sorted = Not ComboBox1.Sorted
            ComboBox1.Text = PathFile

            Call Misc.SetFocusTo(ComboBox1)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeClear()
        ComboBox1.Text = String.Empty
        Call Misc.SetFocusTo(ComboBox1)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        MeUpdateButtons()
    End Sub

    Private Sub MeUpdateButtons()
        Try
            Dim B As Boolean
            Dim Folder As String

            ' B first means non-empty text (OK and Clear), then is reused to mean the folder
            ' exists (Open Folder).
            B = ComboBox1.Text.Trim.Length > 0
            cmdOK.Enabled = B
            TbButtonEnable(Toolbar1, TB(IM.CLEAR), B)
            If B Then
                Folder = FolderFromPathname(ComboBox1.Text.Trim, 0)
                If Folder.Length <= 0 Then
                    B = False
                Else
                    B = ExistFolder(Folder)
                End If
            End If
            cmdOpenFolder.Enabled = B
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ComboBox1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.TextChanged
        MeUpdateButtons()
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Dim W As Integer
            Dim H As Integer
            Call GetScaleWidthHeight(Me, W, MIN_WIDTH, H, 200)

            ' Leaves 8 pixels at the right edge and 8 between combo and toolbar. With width 557
            ' and toolbar 43, Left is 498 and the combo is 490 - 83 = 407 wide.
            W = W - (8 * 2) - Toolbar1.Width

            Toolbar1.Left = W
            W = W - 8
            ComboBox1.Width = W - ComboBox1.Left

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarInitialize()
        Try
            TbInit(Toolbar1, LocalImageList, TB)
            TbAdd(Toolbar1, TB(IM.BROWSE), LIL.BROWSE, "Browse for database...")
            TbAdd(Toolbar1, TB(IM.REMOVE), LIL.REMOVE, "Remove item from list")
            TbAdd(Toolbar1, TB(IM.SORT), LIL.SORT, "Toggle sort  (alphanumeric vs most-recently-used)")
            TbAdd(Toolbar1, TB(IM.CLEAR), LIL.CLEAR, "Clear list")
            TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Static is kept per form instance; it drops clicks that arrive while a command is still
        ' running.
        Static isBusy As Boolean = False

        If isBusy Then Return
        isBusy = True

        Select Case Val(e.ClickedItem.Tag)
            Case Is = TB(IM.BROWSE)
                MeBrowse()
            Case Is = TB(IM.REMOVE)
                MeRemove()
            Case Is = TB(IM.SORT)
                MeSort()
            Case Is = TB(IM.CLEAR)
                MeClear()
        End Select

        isBusy = False
    End Sub
    Private Sub cmdOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenFolder.Click
        Static isBusy As Boolean = False
        Dim fn As String

        If isBusy Then Return
        isBusy = True

        Try
            fn = FolderFromPathname(ComboBox1.Text.Trim, 0)
            ' Exit Try still reaches the line that clears isBusy.
            If NorleniaMisc.FolderNotFound(String.Empty, fn, "Folder", 2, "") Then Exit Try
            ShellRoutX.ShellOpenFolderWithExplorer(fn, 8)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        isBusy = False
    End Sub
End Class
