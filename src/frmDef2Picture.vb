''' <summary>
''' Shows the Def2 Pictures of the chest definitions database (EllavanChest.mdb), one row per record.
''' </summary>
Friend Class frmDef2Picture

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Dim Db As New clsEllavanChestDatabase
            DataGridView1.DataSource = Db.RecordsetToDataTable(Db.Def2PictureGetAllRecords())
            Db.MyDispose()
            lblCount.Text = " " & CStr(DataGridView1.Rows.Count) & " records"
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
