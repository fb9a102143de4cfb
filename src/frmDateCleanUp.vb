''' <summary>
''' Options of the dates database clean up: sequences that are empty or missing, and databases not
''' found, are reported; with the check boxes they are also removed from every date.
''' </summary>
Friend Class frmDateCleanUp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two flags are copied from the check boxes when Start is clicked, even if the
    ''' confirmation is then refused. The caller should therefore act on them only when ReturnValue
    ''' is Ok.
    ''' </summary>
    Public RemoveEmptyFlag As Boolean
    Public RemoveNotFoundFlag As Boolean
    ''' <summary>
    ''' Stays Cancel unless Start is confirmed, so closing by the title bar, Escape or Cancel all
    ''' report Cancel.
    ''' </summary>
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Friend WithEvents lblExplanation As New Label
    Friend WithEvents chkRemoveEmpty As New CheckBox
    Friend WithEvents chkRemoveNotFound As New CheckBox
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    Public Sub New()
        lblExplanation.SetBounds(12, 10, 420, 52)
        lblExplanation.Text = "Every sequence listed on a date is checked against its sequence database. " &
            "Sequences that are empty or cannot be read, and databases that are not found, are reported."
        chkRemoveEmpty.SetBounds(12, 68, 420, 24) : chkRemoveEmpty.Text = "Remove empty or unreadable sequences from the dates"
        chkRemoveNotFound.SetBounds(12, 96, 420, 24) : chkRemoveNotFound.Text = "Remove sequence databases that are not found from the dates"
        cmdOK.SetBounds(250, 134, 88, 28) : cmdOK.Text = "Start"
        cmdCancel.SetBounds(344, 134, 88, 28) : cmdCancel.Text = "Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lblExplanation, chkRemoveEmpty, chkRemoveNotFound, cmdOK, cmdCancel})
        ' Enter goes to Start and Escape to Cancel; each goes through the Click handler below.
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        ClientSize = New Size(444, 174)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Text = "Dates - clean up database"
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetPictureRout.FormSetIcon(Me, 139)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        RemoveEmptyFlag = chkRemoveEmpty.Checked
        RemoveNotFoundFlag = chkRemoveNotFound.Checked
        ' A confirmation is needed only when something will be removed; a report-only run goes
        ' straight to Ok. If the answer is not Ok, the form stays open and ReturnValue is left
        ' unchanged.
        If RemoveEmptyFlag OrElse RemoveNotFoundFlag Then
            If MyMsgBox2X.MyMsgBox2("Sequences will be removed from the dates. Continue?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2,
                                    "Confirm", MyMsgBox2X.MMB2.CALENDAR, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
        End If
        ReturnValue = MsgBoxResult.Ok
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ReturnValue = MsgBoxResult.Cancel
        Close()
    End Sub

End Class
