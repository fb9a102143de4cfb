''' <summary>
''' The permute database (opened by PERMUTEX.PermuteMain): its calls are listed; Show draws every
''' start position of the chosen call (PermuteGenerateDisplay), New and Edit use frmPermuteEdit,
''' Sort sorts the database by call name.
''' </summary>
Friend Class frmPermute
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls are built in code and added to the form in New.
    ''' </summary>
    Private WithEvents lstCalls As New ListBox With {.Location = New Point(12, 12), .Size = New Size(300, 290), .IntegralHeight = False}
    Private WithEvents chkSymmetric As New CheckBox With {.Text = "&Symmetric starts only", .Location = New Point(324, 12), .Size = New Size(160, 20), .Checked = True}
    Private WithEvents cmdShow As New Button With {.Text = "S&how", .Location = New Point(324, 40), .Size = New Size(100, 26)}
    Private WithEvents cmdNew As New Button With {.Text = "&New...", .Location = New Point(324, 72), .Size = New Size(100, 26)}
    Private WithEvents cmdEdit As New Button With {.Text = "&Edit...", .Location = New Point(324, 104), .Size = New Size(100, 26)}
    Private WithEvents cmdSort As New Button With {.Text = "S&ort", .Location = New Point(324, 136), .Size = New Size(100, 26)}
    Private WithEvents cmdClose As New Button With {.Text = "Close", .Location = New Point(324, 276), .Size = New Size(100, 26)}

    Public Sub New()
        Me.Text = "Permute"
        Me.ClientSize = New Size(496, 314)
        Me.Controls.AddRange(New Control() {lstCalls, chkSymmetric, cmdShow, cmdNew, cmdEdit, cmdSort, cmdClose})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' Pressing Esc clicks Close.
        Me.CancelButton = cmdClose
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        MeLoadList()
    End Sub

    ''' <summary>
    ''' Lists the live records (record 1 is the database's blank first record); each item keeps
    ''' its record number.
    ''' </summary>
    Private Sub MeLoadList()
        Dim I As Integer
        Dim R As PERMUTEX.PermuteRecord
        lstCalls.Items.Clear()
        ' Item positions differ from record numbers, so each clsTextAndId carries I, the record
        ' number.
        For I = 2 To PERMUTEX.PermuteGetNRec()
            R = PERMUTEX.ReadPermuteRec(I)
            ' Records whose DeletedInd equals -21846 are left out. Call names are trimmed for
            ' display.
            If R.DeletedInd <> -21846 Then lstCalls.Items.Add(New clsTextAndId(R.CallName.Trim, I))
        Next I
        ' The first call is preselected so Show and Edit work without a click.
        If lstCalls.Items.Count > 0 Then lstCalls.SelectedIndex = 0
    End Sub

    Private Function MeSelectedRec() As Integer
        ' Returns 0 when nothing is selected; callers act only on values above 0.
        If lstCalls.SelectedItem Is Nothing Then Return 0
        Return CType(lstCalls.SelectedItem, clsTextAndId).Id
    End Function

    Private Sub cmdShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdShow.Click, lstCalls.DoubleClick
        Dim IRec As Integer = MeSelectedRec()
        If IRec <= 0 Then Exit Sub
        ' The order matters: the read loads the record into PERMUTEX, it is decoded, and the
        ' display is then generated from that decoded state.
        PERMUTEX.PermuteRecordRead(IRec)
        PERMUTEX.PermuteDecodeInfo()
        PERMUTEX.PermuteGenerateDisplay(chkSymmetric.Checked)
    End Sub

    ''' <summary>
    ''' An IRec of 0 or less opens the dialog for a new record.
    ''' </summary>
    Private Sub MeEdit(ByVal IRec As Integer)
        Dim F As New frmPermuteEdit
        If IRec > 0 Then
            PERMUTEX.PermuteRecordRead(IRec)
            F.CallName = PERMUTEX.PermuteCallName
        Else
            F.CallName = ""
        End If
        F.ShowDialog(Me)
        If F.ReturnValue = MsgBoxResult.Ok Then
            PERMUTEX.PermuteCallName = F.CallName
            ' An existing record is written back to its own number; a new one is passed -1.
            PERMUTEX.PermuteRecordWrite(If(IRec > 0, IRec, -1))
            ' The list is rebuilt so a new or renamed call appears; the selection returns to the
            ' first item.
            MeLoadList()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after its values are read.
        F.Dispose()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        MeEdit(0)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        If MeSelectedRec() > 0 Then MeEdit(MeSelectedRec())
    End Sub

    Private Sub cmdSort_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSort.Click
        PERMUTEX.PermuteSortDatabase()
        ' Sorting can change record numbers, so the list is reloaded to keep each item's Id
        ' matching its record.
        MeLoadList()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
