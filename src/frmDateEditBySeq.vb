''' <summary>
''' The dates a sequence was used on: the sequence can be added to another date, removed from a
''' date, and a date edited. ModifiedFlag tells whether the dates changed.
''' </summary>
Friend Class frmDateEditBySeq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SeqDbName and SeqIndex must be set before the form is shown: Me_Load puts them in the
    ''' caption and MeFill queries the dates database with them.
    ''' </summary>
    Public SeqDbName As String = ""
    Public SeqIndex As Integer
    ''' <summary>
    ''' Starts False and is set to True after any add, remove or edit that reports success or a
    ''' change; nothing here sets it back to False, so the caller can read it after the dialog
    ''' closes to know whether the dates need refreshing.
    ''' </summary>
    Public ModifiedFlag As Boolean

    Friend WithEvents lblHeader As New Label
    Friend WithEvents ListView1 As New ListView
    Friend WithEvents cmdAdd As New Button
    Friend WithEvents cmdRemove As New Button
    Friend WithEvents cmdEdit As New Button
    Friend WithEvents cmdClose As New Button

    Public Sub New()
        lblHeader.SetBounds(12, 8, 440, 20)
        With ListView1
            .SetBounds(12, 32, 340, 260)
            .View = View.Details : .FullRowSelect = True : .HideSelection = False : .MultiSelect = False
            .Columns.Add("Date", 90) : .Columns.Add("Group", 120) : .Columns.Add("Location", 120)
        End With
        cmdAdd.SetBounds(360, 32, 92, 28) : cmdAdd.Text = "Add to date..."
        cmdRemove.SetBounds(360, 66, 92, 28) : cmdRemove.Text = "Remove"
        cmdEdit.SetBounds(360, 100, 92, 28) : cmdEdit.Text = "Edit date..."
        cmdClose.SetBounds(360, 264, 92, 28) : cmdClose.Text = "Close"
        cmdClose.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lblHeader, ListView1, cmdAdd, cmdRemove, cmdEdit, cmdClose})
        CancelButton = cmdClose
        ClientSize = New Size(464, 304)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetPictureRout.FormSetIcon(Me, 139)
        Text = SeqDbName & "-" & SeqIndex & " -- Dates"
        MeFill()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the database after each action, so the rows show the stored state
    ''' even when an action failed. Info is read from index 1 up to NDates. Each row's Tag keeps the
    ''' date Id that MeSelectedDateId returns. When the list is empty, Remove and Edit are disabled,
    ''' so they cannot run without a row.
    ''' </summary>
    Private Sub MeFill()
        Try
            ListView1.Items.Clear()
            Dim Info() As clsDatesDatabase.DateInfoRecord = Nothing
            Dim NDates As Integer
            Csds2X.DatesDatabase.GetInfoForSeq(SeqDbName, SeqIndex, Info, NDates, 0)
            For I As Integer = 1 To NDates
                Dim Item As New ListViewItem(Info(I).DateUsed)
                Item.SubItems.Add(Info(I).Group)
                Item.SubItems.Add(Info(I).Location)
                Item.Tag = Info(I).Id
                ListView1.Items.Add(Item)
            Next
            lblHeader.Text = "Sequence " & SeqDbName & "-" & SeqIndex & " was used on " & PluralX.Plural(NDates, "date", 0)
            ' Selecting the first row lets Remove and Edit work at once, without the user first
            ' clicking a row.
            If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
            cmdRemove.Enabled = ListView1.Items.Count > 0
            cmdEdit.Enabled = ListView1.Items.Count > 0
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns -1 when no row is selected; the callers treat any value of zero or less as "no date"
    ''' and stop.
    ''' </summary>
    Private Function MeSelectedDateId() As Integer
        If ListView1.SelectedItems.Count = 0 Then Return -1
        Return CInt(ListView1.SelectedItems(0).Tag)
    End Function

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        Dim DateId As Integer
        ' A DateId of zero or less after the picker means no date was chosen, and the click ends
        ' there.
        Csds2X.DatesDatabase.SelectDate(DateId, 8)
        If DateId <= 0 Then Exit Sub
        Dim SuccessFlag As Boolean
        Csds2X.DatesDatabase.AddSeqToDateId(SeqDbName, SeqIndex, DateId, SuccessFlag)
        If SuccessFlag Then ModifiedFlag = True
        MeFill()
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRemove.Click
        Dim DateId As Integer = MeSelectedDateId()
        If DateId <= 0 Then Exit Sub
        ' DefaultButton2 makes Cancel the default, so pressing Enter does not remove the sequence.
        If MyMsgBox2X.MyMsgBox2("Remove " & SeqDbName & "-" & SeqIndex & " from " & ListView1.SelectedItems(0).Text & "?",
            MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm", MyMsgBox2X.MMB2.CALENDAR, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
        Dim SuccessFlag As Boolean
        Csds2X.DatesDatabase.RemoveSeqFromDateId(SeqDbName, SeqIndex, DateId, SuccessFlag)
        If SuccessFlag Then ModifiedFlag = True
        MeFill()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        Dim DateId As Integer = MeSelectedDateId()
        If DateId <= 0 Then Exit Sub
        Dim Changed As Boolean
        Csds2X.DatesDatabase.EditByDateId(DateId, Changed)
        If Changed Then ModifiedFlag = True
        MeFill()
    End Sub

    ''' <summary>
    ''' Runs the Edit path, which checks for itself that a row is selected.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.DoubleClick
        cmdEdit_Click(sender, e)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

End Class
