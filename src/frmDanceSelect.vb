''' <summary>
''' Lists the dances (DanceGridDataX) to pick one. DanceName is the default on entry and the choice
''' when ReturnValue is Ok.
''' </summary>
Partial Friend Class frmDanceSelect

    Public DanceName As String = ""
    ''' <summary>
    ''' Holds DanceSelectTypeEnum bits. With EMPTY_DANCE_BLOCKED set, the dance named
    ''' EMPTY_DANCE_NAME is left out, compared case-insensitively.
    ''' </summary>
    Public OptionMask As Integer = 0
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            SetPictureRout.FormSetIcon(Me, 46)
            With ListView1.Columns
                .Add("Dance", 110) : .Add("Description", 200) : .Add("Date", 90) : .Add("Location", 110)
                .Add("Group", 110) : .Add("Unused", 55) : .Add("Used", 45) : .Add("Held", 45)
            End With
            ' Reloads the dance data before listing, so the counts shown are fresh.
            DanceGridDataX.DanceGridDataRead()
            ' DanceGridData is read from 1 to NDanceGridData, so element 0 is never listed.
            For I As Integer = 1 To DanceGridDataX.NDanceGridData
                With DanceGridDataX.DanceGridData(I)
                    If (OptionMask And DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED) <> 0 AndAlso
                        String.Compare(.DanceName, DanceSelectX.EMPTY_DANCE_NAME, True) = 0 Then Continue For
                    Dim Item As New ListViewItem(.DanceName)
                    Item.SubItems.Add(.Description)
                    Item.SubItems.Add(If(DateTimeRoutX.DateIsValid(.DanceDate), .DanceDate.ToShortDateString, ""))
                    Item.SubItems.Add(.LocationStr)
                    Item.SubItems.Add(.GroupStr)
                    Item.SubItems.Add(CStr(.UnusedCount))
                    Item.SubItems.Add(CStr(.UsedCount))
                    Item.SubItems.Add(CStr(.HeldCount))
                    ListView1.Items.Add(Item)
                    ' The entry name is matched case-insensitively. This selection is made before
                    ' sorting and stays with its item.
                    If String.Compare(.DanceName, DanceName, True) = 0 Then Item.Selected = True
                End With
            Next
            ' Sorts by each item's text, which is the dance name column.
            ListView1.Sorting = SortOrder.Ascending
            ListView1.Sort()
            ' When the entry name is blocked or absent, the first row after sorting is selected.
            If ListView1.SelectedItems.Count = 0 AndAlso ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
            If ListView1.SelectedItems.Count > 0 Then ListView1.SelectedItems(0).EnsureVisible()
            ' OK is disabled with an empty list. Cancel then returns with DanceName unchanged.
            cmdOK.Enabled = ListView1.Items.Count > 0
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' Returns the name exactly as listed, which may differ in case from the name passed in.
        DanceName = ListView1.SelectedItems(0).Text
        ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.DoubleClick
        cmdOK_Click(sender, e)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ReturnValue = MsgBoxResult.Cancel
        Me.Close()
    End Sub

End Class
