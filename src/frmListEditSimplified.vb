''' <summary>
''' Selects the calls included in list ListName: a checked call is included (use count below
''' 10000), an unchecked one excluded (its count plus 10000). ReturnValue is Ok when saved.
''' </summary>
Friend Class frmListEditSimplified
    Public ListName As String = String.Empty
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel
    ''' <summary>
    ''' The array is read once at load and written back whole on OK, so entries for handles that are
    ''' not shown keep their stored values.
    ''' </summary>
    Private UseCount() As Short
    ''' <summary>
    ''' ItemHandle(I) is the handle of list box item I; both are filled in the same order, and
    ''' cmdOK_Click relies on that.
    ''' </summary>
    Private ItemHandle As New List(Of Short)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            lblList.Text = ListDatabase.ListNameAndDescription(ListName)
            UseCount = ListDatabase.UseCountArrayGet(ListName)
            CheckedListBox1.BeginUpdate()
            For I As Integer = 1 To ListDatabase.NRec
                With MasterListData(I)
                    ' Records whose handle is past the end of the use count array are left out.
                    If .Handle < UseCount.Length Then
                        ItemHandle.Add(.Handle)
                        ' An item starts checked when its stored count is 0 to below
                        ' USE_COUNT_THRESHOLD; negative counts start unchecked.
                        CheckedListBox1.Items.Add(.Text & "   [" & .LevelStr.Trim & "]", UseCount(.Handle) >= 0 AndAlso UseCount(.Handle) < USE_COUNT_THRESHOLD)
                    End If
                End With
            Next I
            CheckedListBox1.EndUpdate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Try
            For I As Integer = 0 To ItemHandle.Count - 1
                Dim H As Short = ItemHandle(I)
                ' A stored -2 that is checked becomes 0, a stored USE_COUNT_THRESHOLD + 5 that is
                ' checked becomes 5, and a stored 5 that is unchecked becomes USE_COUNT_THRESHOLD
                ' + 5.
                Dim Count As Integer = Math.Max(CInt(UseCount(H)), 0)
                If Count >= USE_COUNT_THRESHOLD Then Count -= USE_COUNT_THRESHOLD
                If Not CheckedListBox1.GetItemChecked(I) Then Count += USE_COUNT_THRESHOLD
                UseCount(H) = CShort(Count)
            Next I
            ListDatabase.UseCountArrayPut(ListName, UseCount)
            ReturnValue = MsgBoxResult.Ok
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
