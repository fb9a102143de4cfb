''' <summary>
''' Selects one sequence database. SelectedDatabase is the default on entry and the choice on OK;
''' it is empty when the user cancelled.
''' </summary>
Friend Class frmSeqSel3
    Public SelectedDatabase As String = String.Empty
    Public FormCaption As String = String.Empty
    Public PromptStr As String = String.Empty
    Private OkFlag As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = FormCaption
            If PromptStr.Length > 0 Then lblPrompt.Text = PromptStr
            Csds2X.SeqDatabaseList.FillComboBox(comboDatabase, 1)
            Dim i As Integer = Csds2X.SeqDatabaseList.IndexFromDatabaseName(SelectedDatabase)
            If i > 0 Then ComboBoxSetListIndexByItemData(comboDatabase, i)
            If comboDatabase.SelectedIndex < 0 AndAlso comboDatabase.Items.Count > 0 Then comboDatabase.SelectedIndex = 0
            cmdOK.Enabled = comboDatabase.Items.Count > 0
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        SelectedDatabase = Csds2X.SeqDatabaseList.DatabaseNameFromIndex(ComboBoxGetSelectedItemId(comboDatabase))
        OkFlag = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not OkFlag Then SelectedDatabase = String.Empty
    End Sub
End Class
