''' <summary>
''' Cross reference of one call (ListCrossRefHandle): for each list, whether the call is in it and
''' its use count.
''' </summary>
Friend Class frmListCrossRef
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The call handle being shown; it is also the index into each list's use count array.
    ''' </summary>
    Public ListCrossRefHandle As Short
    Friend WithEvents ListView1 As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
    Friend WithEvents cmdClose As New Button With {.Text = "&Close", .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.Text = "List Cross Reference"
        Me.ClientSize = New Size(420, 360)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ShowInTaskbar = False
        ListView1.Columns.Add("List", 160)
        ListView1.Columns.Add("In list", 60)
        ListView1.Columns.Add("Use count", 70)
        ListView1.Columns.Add("Description", 120)
        Me.Controls.Add(ListView1)
        Me.Controls.Add(cmdClose)
        Me.CancelButton = cmdClose
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = "List Cross Reference - " & ListDatabase.HandleToCallName(ListCrossRefHandle) & " [" & CStr(ListCrossRefHandle) & "]"
            Dim Names() As String = ListDatabase.ListNameArrayGet(True, 0)
            ' Index 0 of the name array is skipped, and names for which ListExists is False are
            ' passed over.
            For I As Integer = 1 To Names.Length - 1
                If Not ListDatabase.ListExists(Names(I)) Then Continue For
                Dim UseCount() As Short = ListDatabase.UseCountArrayGet(Names(I))
                ' A handle of 0 or less, or one past the end of this list's array, gives -1, which
                ' shows as not in the list.
                Dim Count As Short = If(ListCrossRefHandle > 0 AndAlso ListCrossRefHandle < UseCount.Length, UseCount(ListCrossRefHandle), -1S)
                ' Counts from 0 up to below USE_COUNT_THRESHOLD mean the call is in the list;
                ' counts at the threshold or above mean the call is held but excluded.
                Dim InList As Boolean = Count >= 0 AndAlso Count < USE_COUNT_THRESHOLD
                ' The threshold is removed for display. A stored USE_COUNT_THRESHOLD + 4 shows
                ' "no" and 4, a stored 4 shows "yes" and 4, and -1 shows "no" and -1.
                ListView1.Items.Add(New ListViewItem(New String() {Names(I), If(InList, "yes", "no"), _
                    CStr(If(Count >= USE_COUNT_THRESHOLD, Count - USE_COUNT_THRESHOLD, Count)), ListDatabase.DescriptionFromListName(Names(I))}))
            Next I
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
