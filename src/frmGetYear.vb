''' <summary>Asks for a year (1950-2200). ModifiedFlag is True when OK was pressed.</summary>
Friend Class frmGetYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On load, a value of 0 or less means the current year.
    ''' </summary>
    Public SpecifiedYear As Integer
    Public ModifiedFlag As Boolean

    Friend WithEvents lblYear As New Label
    Friend WithEvents UpDownYear As New NumericUpDown
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    Public Sub New()
        lblYear.SetBounds(12, 16, 60, 20) : lblYear.Text = "Year:"
        ' The control keeps typed and spun values within 1950 to 2200.
        UpDownYear.SetBounds(76, 14, 90, 24) : UpDownYear.Minimum = 1950 : UpDownYear.Maximum = 2200
        cmdOK.SetBounds(12, 52, 74, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(92, 52, 74, 28) : cmdCancel.Text = "Cancel"
        ' Under ShowDialog this closes the form with a Cancel result, and cmdCancel_Click still
        ' runs.
        cmdCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lblYear, UpDownYear, cmdOK, cmdCancel})
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        ClientSize = New Size(180, 92)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Text = "Year"
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetPictureRout.FormSetIcon(Me, 139)
        ' Setting Value outside Minimum to Maximum throws, so the year is clamped first. 1900
        ' shows 1950, 2300 shows 2200, and 0 shows today's year.
        UpDownYear.Value = Math.Max(UpDownYear.Minimum, Math.Min(UpDownYear.Maximum, If(SpecifiedYear > 0, SpecifiedYear, Today.Year)))
        ' Selects the four digits so typing replaces the year.
        UpDownYear.Select(0, 4)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' Value is a Decimal, so CInt converts it for the Integer field.
        SpecifiedYear = CInt(UpDownYear.Value)
        ' Set on OK even when the year was not changed.
        ModifiedFlag = True
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Closing by the caption skips this, so ModifiedFlag keeps whatever value it had before
        ' showing.
        ModifiedFlag = False
        Close()
    End Sub

End Class
