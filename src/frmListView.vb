''' <summary>
''' Shows the calls of list ListName with their use counts, coloured and filtered by the
''' LISTVIEWX settings: primary or secondary level, use count in or out of the list's range.
''' </summary>
Friend Class frmListView
    Public ListName As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = "View List - " & ListName
            lblList.Text = ListDatabase.ListNameAndDescription(ListName)
            Dim LdfDataRec As LdfDataRecord = LDFROUTX.LdfGetDataRecord(ListName)
            Dim UseCount() As Short = ListDatabase.UseCountArrayGet(ListName)
            Dim AddItFlag As Boolean
            Dim ThisColor As Color
            Dim BoldFlag As Boolean
            ListView1.BeginUpdate()
            ListView1.Items.Clear()
            For I As Integer = 1 To ListDatabase.NRec
                With MasterListData(I)
                    ' Records whose handle is past the end of the use count array are skipped; the
                    ' rest appear in MasterListData order.
                    If .Handle >= UseCount.Length Then Continue For
                    ' This call decides whether a call is added, and with what colour and weight,
                    ' from the call's level, the list's data record and the raw stored count.
                    LISTVIEWX.ListViewGetAddItData(.LevelStr, LdfDataRec, UseCount(.Handle), AddItFlag, ThisColor, BoldFlag)
                    If AddItFlag Then
                        ' The count column shows the stored value as it is, with any exclusion
                        ' offset included.
                        Dim Item As New ListViewItem(New String() {.Text, .LevelStr.Trim, CStr(UseCount(.Handle))})
                        Item.ForeColor = ThisColor
                        If BoldFlag Then Item.Font = New Font(ListView1.Font, FontStyle.Bold)
                        ListView1.Items.Add(Item)
                    End If
                End With
            Next I
            ListView1.EndUpdate()
            ' The total counts only the rows added, not every call examined.
            lblList.Text = lblList.Text & "    (" & CStr(ListView1.Items.Count) & " calls)"
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
