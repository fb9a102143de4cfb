Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Before showing, the caller sets IconMil, SelCount and TotalCount. After it closes, the caller
''' reads SelectedRowsOnlyFlag, DestinationFolder and ReturnValue.
''' </summary>
Friend Class frmMusicGridCopySelectedOrAll
	Inherits System.Windows.Forms.Form
    Public IconMil As Integer
    Public SelCount As Integer
    Public TotalCount As Integer
    Public SelectedRowsOnlyFlag As Boolean
    Public DestinationFolder As String
    Public ReturnValue As MsgBoxResult

    ''' <summary>
    ''' Focus goes to the folder box on the first activation only, so coming back to the dialog
    ''' leaves focus where the user left it.
    ''' </summary>
    Private ThisFormFtt As Boolean = True
    Private DestFolderHistory As clsHistory

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            SetFocusTo(comboDestFolder)
        End If
    End Sub
    Private Sub comboDestFolder_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDestFolder.Enter
        ComboBoxHighlight(comboDestFolder)
    End Sub
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ComboBoxGetFolder(comboDestFolder, "Select Destination Folder")
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            SelectedRowsOnlyFlag = optSelected.Checked
            DestinationFolder = comboDestFolder.Text.Trim
            ' If the folder is missing, the dialog stays open and ReturnValue remains Cancel.
            If FolderNotFound(Me.Text, DestinationFolder, "Destination folder", 1, "") Then
                SetFocusTo(comboDestFolder)
                Exit Sub
            End If
            ' A folder is added to the history only after it has passed the existence check.
            With DestFolderHistory
                .Add(DestinationFolder, "", "")
                .RegistryWrite()
            End With
            DestFolderHistory = Nothing
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            ' Set first so that Cancel, Escape, Ctrl+Q or closing the window all report Cancel.
            ReturnValue = MsgBoxResult.Cancel
            If IconMil > 0 Then
                FormSetIcon(Me, IconMil)
            End If
            Me.Text = "Copy music files to folder"
            BlueOrBlackInitAll(Me, 1)
            DestFolderHistory = New clsHistory()
            With DestFolderHistory
                .MaxHistory = 10
                .RegistryKey = "CopyCsdsMusicFolder"
                .RegistryRead("")
                .ComboBoxRefresh(comboDestFolder, 0)
            End With
            lblSelCount.Text = Plural(SelCount, "row", 513)
            lblTotalCount.Text = Plural(TotalCount, "row", 513)
            ' With one selected row the count adds nothing, so it is hidden and the option text
            ' becomes singular.
            If SelCount = 1 Then
                optSelected.Text = "Selected row only"
                lblSelCount.Visible = False
            End If
            HandlerAddCloseFormOnEscapeOrControlQ(Me)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub comboDestFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDestFolder.TextChanged
        MeUpdateButtons()
    End Sub
    Private Sub comboDestFolder_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDestFolder.SelectedIndexChanged
        MeUpdateButtons()
    End Sub
    Private Sub MeUpdateButtons()
        ' Text made of whitespace alone does not enable OK.
        cmdOK.Enabled = comboDestFolder.Text.Trim.Length > 0
    End Sub
End Class
