''' <summary>
''' Adds a date (an event) to the dates database with its group and location. AddedFlag and DateId
''' tell the result.
''' </summary>
Friend Class frmDateNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only when OK created a record with a positive id; Cancel resets it to False.
    ''' </summary>
    Public AddedFlag As Boolean
    ''' <summary>
    ''' Id of the new date, which stays -1 until a record is added.
    ''' </summary>
    Public DateId As Integer = -1

    Friend WithEvents lblDate As New Label
    Friend WithEvents DateTimePicker1 As New DateTimePicker
    Friend WithEvents lblGroup As New Label
    Friend WithEvents comboGroup As New ComboBox
    Friend WithEvents lblLocation As New Label
    Friend WithEvents comboLocation As New ComboBox
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    ''' <summary>
    ''' Builds the layout in code; the Escape key and the Cancel button both close the form through
    ''' CancelButton.
    ''' </summary>
    Public Sub New()
        lblDate.SetBounds(12, 14, 80, 20) : lblDate.Text = "Date:"
        DateTimePicker1.SetBounds(96, 12, 260, 24) : DateTimePicker1.Format = DateTimePickerFormat.Long
        lblGroup.SetBounds(12, 48, 80, 20) : lblGroup.Text = "Group:"
        comboGroup.SetBounds(96, 46, 260, 24)
        lblLocation.SetBounds(12, 82, 80, 20) : lblLocation.Text = "Location:"
        comboLocation.SetBounds(96, 80, 260, 24)
        cmdOK.SetBounds(174, 120, 88, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(268, 120, 88, 28) : cmdCancel.Text = "Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lblDate, DateTimePicker1, lblGroup, comboGroup, lblLocation, comboLocation, cmdOK, cmdCancel})
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        ClientSize = New Size(370, 160)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Text = "New Date"
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetPictureRout.FormSetIcon(Me, 139)
        ' The picker starts on today's date.
        DateTimePicker1.Value = Today
        For Each Pair As KeyValuePair(Of ComboBox, String()) In {New KeyValuePair(Of ComboBox, String())(comboGroup, Csds2X.DatesDatabase.GetGroupArray()),
                                                                 New KeyValuePair(Of ComboBox, String())(comboLocation, Csds2X.DatesDatabase.GetLocationArray())}
            ' Index 0 of each array is skipped, as are empty entries; the combos keep their
            ' default editable style, so a new group or location can be typed.
            For I As Integer = 1 To Pair.Value.Length - 1
                If Not String.IsNullOrEmpty(Pair.Value(I)) Then Pair.Key.Items.Add(Pair.Value(I))
            Next
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Try
            ' Only the day is kept, and the time part of the picker is dropped.
            Dim NewDate As Date = DateTimePicker1.Value.Date
            ' a second event on the same day is allowed, after asking
            If Csds2X.DatesDatabase.GetDateIdArrayFromDate(NewDate).Length > 1 Then
                ' The array leaves element 0 unused, so a length above 1 means the day already has
                ' a date; answering anything but Yes keeps the dialog open.
                If MyMsgBox2X.MyMsgBox2("There is already a date on " & TimeConvertX.GetDateStrFromDate(NewDate) & "." & vbCrLf & vbCrLf & "Add another one?",
                    MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "New Date", MyMsgBox2X.MMB2.CALENDAR, 0, 0, 0, "", "", "") <> MsgBoxResult.Yes Then Exit Sub
            End If
            ' Reset before the add, so a failed add leaves DateId at -1 and AddedFlag False.
            DateId = -1
            Csds2X.DatesDatabase.AddDate2(NewDate, comboLocation.Text.Trim, comboGroup.Text.Trim, DateId)
            ' A non-positive id from AddDate2 counts as not added, but the dialog still closes.
            AddedFlag = DateId > 0
            Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        AddedFlag = False
        Close()
    End Sub

End Class
