''' <summary>
''' Options for generating short sequences from the GETIN and GETOUT databases: output file,
''' internet style, and an optional single level.
''' </summary>
Friend Class frmGenBig
    Inherits System.Windows.Forms.Form

    Public FormCaption As String = ""
    ''' <summary>
    ''' ReturnValue stays Cancel unless OK passes both checks.
    ''' </summary>
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel
    Public OutputPathname As String = ""
    Public InternetStyleFlag As Boolean
    Public OneLevelOnlyFlag As Boolean
    ''' <summary>
    ''' LevelIndex and LevelStr are set only when OneLevelOnlyFlag is True. Otherwise they keep
    ''' their earlier values.
    ''' </summary>
    Public LevelIndex As Integer
    Public LevelStr As String = ""

    ''' <summary>
    ''' The controls are built in code, with positions and sizes in pixels.
    ''' </summary>
    Private lblOutput As New Label With {.Text = "&Output file", .Location = New Point(12, 14), .Size = New Size(80, 18)}
    Private txtOutput As New TextBox With {.Location = New Point(96, 12), .Size = New Size(290, 20)}
    Private WithEvents cmdBrowse As New Button With {.Text = "...", .Location = New Point(392, 10), .Size = New Size(30, 24)}
    Private chkInternet As New CheckBox With {.Text = "&Internet style", .Location = New Point(12, 42), .Size = New Size(200, 20)}
    Private WithEvents chkOneLevel As New CheckBox With {.Text = "Only &level", .Location = New Point(12, 70), .Size = New Size(90, 20)}
    ''' <summary>
    ''' DropDownList allows only listed levels. The box stays disabled until the Only level box is
    ''' checked.
    ''' </summary>
    Private comboLevel As New ComboBox With {.Location = New Point(106, 68), .Size = New Size(140, 21), .DropDownStyle = ComboBoxStyle.DropDownList, .Enabled = False}
    Private WithEvents cmdOK As New Button With {.Text = "OK", .Location = New Point(256, 100), .Size = New Size(80, 26)}
    Private WithEvents cmdCancel As New Button With {.Text = "Cancel", .Location = New Point(342, 100), .Size = New Size(80, 26)}

    Public Sub New()
        Me.ClientSize = New Size(434, 136)
        Me.Controls.AddRange(New Control() {lblOutput, txtOutput, cmdBrowse, chkInternet, chkOneLevel, comboLevel, cmdOK, cmdCancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' With AcceptButton, Enter clicks OK and runs its checks. With CancelButton, Escape clicks
        ' Cancel.
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = FormCaption
        ' An empty OutputPathname gives GENBIG.TXT in CSDS1.GetoutFolder.
        txtOutput.Text = If(OutputPathname.Length > 0, OutputPathname, FileRoutX.FolderAndFilename(CSDS1.GetoutFolder, "GENBIG.TXT"))
        LEVROUTX.LevelsFillComboBox(comboLevel, -1, 0)
    End Sub

    Private Sub chkOneLevel_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkOneLevel.CheckedChanged
        ' Unchecking keeps the combo's selection, but cmdOK_Click ignores it while the box is
        ' unchecked.
        comboLevel.Enabled = chkOneLevel.Checked
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        ' The save dialog starts from the current text. The text changes only when the user
        ' accepts.
        Using D As New SaveFileDialog With {.FileName = txtOutput.Text, .Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"}
            If D.ShowDialog(Me) = DialogResult.OK Then txtOutput.Text = D.FileName
        End Using
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' The output file is checked first, then the level. A failed check keeps the dialog open
        ' and sets none of the public fields.
        If txtOutput.Text.Trim.Length = 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("Give an output file.")
            Exit Sub
        End If
        If chkOneLevel.Checked AndAlso comboLevel.SelectedIndex < 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("Choose the level.")
            Exit Sub
        End If
        ' Trimmed here, matching the blank check above.
        OutputPathname = txtOutput.Text.Trim
        InternetStyleFlag = chkInternet.Checked
        OneLevelOnlyFlag = chkOneLevel.Checked
        If OneLevelOnlyFlag Then
            ' The combo index is 0-based and LevelIndex is 1-based, so the first listed level
            ' gives 1.
            LevelIndex = comboLevel.SelectedIndex + 1
            LevelStr = LEVROUTX.LevelIndToLevelStr(LevelIndex, 0)
        End If
        ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
