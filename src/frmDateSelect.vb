''' <summary>
''' Lists the dates of the dates database (newest first) to pick one. DateId is the one shown
''' selected on entry and the choice when ReturnValue is Ok.
''' </summary>
Friend Class frmDateSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On entry, the date to preselect; on exit, the id of the chosen date when ReturnValue is Ok;
    ''' cmdAdd also sets it to a newly added date.
    ''' </summary>
    Public DateId As Integer = -1
    Public PromptStr As String = "Select Date"
    ''' <summary>
    ''' Stays Cancel unless OK confirms a selection, so closing by Escape or the title bar reads as
    ''' Cancel.
    ''' </summary>
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Friend WithEvents lblPrompt As New Label
    Friend WithEvents ListView1 As New ListView
    Friend WithEvents cmdAdd As New Button
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    Public Sub New()
        ClientSize = New Size(464, 378)
        lblPrompt.SetBounds(12, 8, 440, 20)
        With ListView1
            .SetBounds(12, 32, 440, 300)
            .View = View.Details : .FullRowSelect = True : .HideSelection = False : .MultiSelect = False
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            .Columns.Add("Date", 110) : .Columns.Add("Group", 150) : .Columns.Add("Location", 150)
        End With
        cmdAdd.SetBounds(12, 340, 100, 28) : cmdAdd.Text = "New date..."
        cmdOK.SetBounds(270, 340, 88, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(364, 340, 88, 28) : cmdCancel.Text = "Cancel"
        For Each C As Control In {cmdAdd, cmdOK, cmdCancel}
            ' On resize, cmdAdd stays at the bottom left, and OK and Cancel stay at the bottom
            ' right.
            C.Anchor = AnchorStyles.Bottom Or If(C Is cmdAdd, AnchorStyles.Left, AnchorStyles.Right)
        Next
        cmdCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lblPrompt, ListView1, cmdAdd, cmdOK, cmdCancel})
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Text = "Dates"
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetPictureRout.FormSetIcon(Me, 139)
        lblPrompt.Text = PromptStr
        MeFill()
    End Sub

    Private Sub MeFill()
        Try
            ListView1.Items.Clear()
            Dim Ids() As Integer = Csds2X.DatesDatabase.GetDateIdArray()
            ' Walks the id array from its end down to index 1; element 0 is not used.
            For I As Integer = Ids.Length - 1 To 1 Step -1
                Dim DanceDate As Date, LocationStr As String = "", GroupStr As String = ""
                Dim GotFlag As Boolean
                Csds2X.DatesDatabase.ReadHeaderByDateId(Ids(I), DanceDate, LocationStr, GroupStr, GotFlag)
                ' Dates whose header cannot be read are left out of the list.
                If Not GotFlag Then Continue For
                Dim Item As New ListViewItem(TimeConvertX.GetDateStrFromDate(DanceDate))
                Item.SubItems.Add(GroupStr)
                Item.SubItems.Add(LocationStr)
                ' The Tag holds the date id, which cmdOK_Click reads back.
                Item.Tag = Ids(I)
                ListView1.Items.Add(Item)
                If Ids(I) = DateId Then Item.Selected = True
            Next
            ' When DateId matches no listed date, the first row is selected instead; an empty list
            ' ends with no selection.
            If ListView1.SelectedItems.Count = 0 AndAlso ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
            If ListView1.SelectedItems.Count > 0 Then ListView1.SelectedItems(0).EnsureVisible()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        Dim F As New frmDateNew
        F.ShowDialog()
        If F.AddedFlag Then
            ' The new date becomes DateId, so the refill selects it and scrolls to it.
            DateId = F.DateId
            MeFill()
        End If
        F.Dispose()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' OK with no selected row does nothing, and the form stays open.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        DateId = CInt(ListView1.SelectedItems(0).Tag)
        ReturnValue = MsgBoxResult.Ok
        Close()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.DoubleClick
        ' A double-click confirms the clicked row by the same path as OK.
        cmdOK_Click(sender, e)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ReturnValue = MsgBoxResult.Cancel
        Close()
    End Sub

End Class
