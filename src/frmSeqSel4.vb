''' <summary>
''' Selects one sequence: a database and an index inside its range, with a preview of the text.
''' PassedSeqDbName/PassedSeqIndex are the default on entry and the choice when SelectedFlag.
''' </summary>
Friend Class frmSeqSel4
    Public PassedSeqDbName As String = String.Empty
    Public PassedSeqIndex As Integer
    Public FormCaption As String = String.Empty
    Public SelectedFlag As Boolean
    Private LoadIpFlag As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            LoadIpFlag = True
            SelectedFlag = False
            Me.Text = FormCaption
            Dim Db As String = PassedSeqDbName
            If String.IsNullOrEmpty(Db) Then Db = CSDS1.DefaultSeqDatabaseName
            Csds2X.SeqDatabaseList.FillComboBox(comboDatabase, 1)
            Dim i As Integer = Csds2X.SeqDatabaseList.IndexFromDatabaseName(Db)
            If i > 0 Then ComboBoxSetListIndexByItemData(comboDatabase, i)
            If comboDatabase.SelectedIndex < 0 AndAlso comboDatabase.Items.Count > 0 Then comboDatabase.SelectedIndex = 0
            LoadIpFlag = False
            MeDatabaseChanged(PassedSeqIndex)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeDbName() As String
        Return Csds2X.SeqDatabaseList.DatabaseNameFromIndex(ComboBoxGetSelectedItemId(comboDatabase))
    End Function

    Private Sub MeDatabaseChanged(ByVal WantedIndex As Integer)
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(MeDbName, Ier)
        Dim HasSeqs As Boolean = (Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS) AndAlso F.EndSeqIndex >= F.StartSeqIndex
        cmdOK.Enabled = HasSeqs
        UpDownIndex.Enabled = HasSeqs
        If Not HasSeqs Then
            lblRange.Text = "(no sequences)"
            rtfPreview.Text = String.Empty
            Exit Sub
        End If
        lblRange.Text = "(" & F.StartSeqIndex & " to " & F.EndSeqIndex & ")"
        UpDownIndex.Minimum = F.StartSeqIndex
        UpDownIndex.Maximum = F.EndSeqIndex
        UpDownIndex.Value = Math.Min(Math.Max(WantedIndex, F.StartSeqIndex), F.EndSeqIndex)
        MePreview()
    End Sub

    Private Sub MePreview()
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(MeDbName, CInt(UpDownIndex.Value), 4, Ier)
        If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
            rtfPreview.Text = SeqRecordRoutX.SeqRecordToSeqText(R)
        Else
            rtfPreview.Text = SeqIoRoutX.SeqReadErrorText(Ier, MeDbName() & "-" & UpDownIndex.Value)
        End If
    End Sub

    Private Sub comboDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboDatabase.SelectedIndexChanged
        If Not LoadIpFlag Then MeDatabaseChanged(CInt(UpDownIndex.Value))
    End Sub

    Private Sub UpDownIndex_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UpDownIndex.ValueChanged
        If Not LoadIpFlag Then MePreview()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        PassedSeqDbName = MeDbName()
        PassedSeqIndex = CInt(UpDownIndex.Value)
        SelectedFlag = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
