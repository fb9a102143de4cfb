''' <summary>
''' What to add to a new dance with a level: a sight call and a list for the level, and the frames of
''' a template. OkayFlag tells the user pressed OK.
''' </summary>
Friend Class frmDanceNewOptions
    Inherits System.Windows.Forms.Form

    Public DanceName As String = ""
    Public Description As String = ""
    Public DanceLevel As String = ""
    Public TemplateName As String = ""
    Public AddSightCallFlag As Boolean
    Public AddListFlag As Boolean
    Public UseTemplateFlag As Boolean
    ''' <summary>
    ''' Set to True only by cmdOK after the template check passes. Cancel or closing the window
    ''' leaves it False.
    ''' </summary>
    Public OkayFlag As Boolean

    ''' <summary>
    ''' Prefix of the three registry keys that remember the check boxes between uses.
    ''' </summary>
    Private Const REG_PREFIX As String = "DanceNewOptions."

    Friend WithEvents lblHeader As New Label
    Friend WithEvents chkAddSightCall As New CheckBox
    Friend WithEvents chkAddList As New CheckBox
    Friend WithEvents chkUseTemplate As New CheckBox
    Friend WithEvents txtTemplateName As New TextBox
    Friend WithEvents cmdTemplateSelect As New Button
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    ''' <summary>
    ''' The controls are built in code, with a fixed layout of 444 by 186 client pixels.
    ''' </summary>
    Public Sub New()
        lblHeader.SetBounds(12, 10, 420, 40)
        chkAddSightCall.SetBounds(12, 56, 420, 22)
        chkAddList.SetBounds(12, 82, 420, 22)
        chkUseTemplate.SetBounds(12, 108, 180, 22)
        chkUseTemplate.Text = "Use template:"
        txtTemplateName.SetBounds(196, 107, 200, 24)
        cmdTemplateSelect.SetBounds(400, 106, 32, 26)
        cmdTemplateSelect.Text = "..."
        cmdOK.SetBounds(250, 146, 88, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(344, 146, 88, 28) : cmdCancel.Text = "Cancel"
        ' Together with CancelButton, Esc closes the dialog and cmdCancel_Click still runs.
        cmdCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lblHeader, chkAddSightCall, chkAddList, chkUseTemplate, txtTemplateName, cmdTemplateSelect, cmdOK, cmdCancel})
        ' Enter runs cmdOK_Click. cmdOK has no DialogResult, so the form closes only when the
        ' template check passes.
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        ClientSize = New Size(444, 186)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Text = "New Dance Options"
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblHeader.Text = DanceName & "  -  " & Description & vbCrLf & "Level: " & DanceLevel
        chkAddSightCall.Text = "Add a sight call for level " & DanceLevel
        chkAddList.Text = "Add a list of calls for level " & DanceLevel
        ' When a key is missing, the defaults are True, True and False.
        chkAddSightCall.Checked = RegistryX.RegistryReadBoolean(REG_PREFIX & "AddSightCall", True)
        chkAddList.Checked = RegistryX.RegistryReadBoolean(REG_PREFIX & "AddList", True)
        chkUseTemplate.Checked = RegistryX.RegistryReadBoolean(REG_PREFIX & "UseTemplate", False)
        ' The caller's TemplateName fills the text box, but whether the box is checked comes only
        ' from the registry.
        txtTemplateName.Text = TemplateName
    End Sub

    Private Sub cmdTemplateSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTemplateSelect.Click
        ' The current text is passed in as the starting choice. The box and the check change only
        ' when SelectedFlag comes back True.
        Dim Name As String = txtTemplateName.Text.Trim
        Dim SelectedFlag As Boolean
        ' Name and SelectedFlag are filled in by the call.
        Csds2X.DanceManager.TemplateSelect("Select template", Name, SelectedFlag)
        If SelectedFlag Then
            txtTemplateName.Text = Name
            chkUseTemplate.Checked = True
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' The template is looked up only when its box is checked. A negative id means it was not
        ' found, and the dialog stays open.
        If chkUseTemplate.Checked AndAlso Csds2X.DanceManager.TemplateNameToTemplateId(txtTemplateName.Text.Trim) < 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("Template '" & txtTemplateName.Text.Trim & "' not found.")
            Exit Sub
        End If
        AddSightCallFlag = chkAddSightCall.Checked
        AddListFlag = chkAddList.Checked
        UseTemplateFlag = chkUseTemplate.Checked
        ' TemplateName is returned even when UseTemplateFlag is False.
        TemplateName = txtTemplateName.Text.Trim
        ' Written only on a successful OK, so Cancel keeps the last saved choices.
        RegistryX.RegistryWriteBoolean(REG_PREFIX & "AddSightCall", AddSightCallFlag)
        RegistryX.RegistryWriteBoolean(REG_PREFIX & "AddList", AddListFlag)
        RegistryX.RegistryWriteBoolean(REG_PREFIX & "UseTemplate", UseTemplateFlag)
        OkayFlag = True
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        OkayFlag = False
        Close()
    End Sub

End Class
