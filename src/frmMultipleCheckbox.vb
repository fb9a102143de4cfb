''' <summary>
''' Shows NBox check boxes (CheckText and CheckValue are 1-based) in NCol columns; on OK,
''' CheckValue holds the user's choices and ReturnValue is Ok.
''' </summary>
Friend Class frmMultipleCheckbox
    ''' <summary>
    ''' CheckText and CheckValue are read at indexes 1 through NBox, so each needs at least NBox + 1
    ''' elements. An NBox of zero creates no boxes.
    ''' </summary>
    Public Property NBox As Integer
    Public NCol As Integer = 1
    Public FormCaption As String = String.Empty
    Public Property CheckText As String()
    Public Property CheckValue As Boolean()
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel
    ''' <summary>
    ''' Sized NBox + 1 so that index i matches CheckText(i). Element 0 stays unused.
    ''' </summary>
    Private Boxes() As CheckBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub InitializeFormIcon(ByVal Images As ImageList, ByVal ImageIndex As Integer)
        Try
            If Images IsNot Nothing AndAlso ImageIndex >= 0 AndAlso ImageIndex < Images.Images.Count Then
                Me.Icon = Icon.FromHandle(CType(Images.Images(ImageIndex), Bitmap).GetHicon)
            End If
        Catch ex As Exception
            ' A missing icon leaves the default one.
        End Try
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = FormCaption
            ' Guards the divisions below, because an NCol of 0 would divide by zero.
            If NCol < 1 Then NCol = 1
            ReDim Boxes(NBox)
            panelChecks.ColumnCount = NCol
            ' Rounds up: NBox 7 and NCol 3 give (7 + 2) \ 3 = 3 rows.
            panelChecks.RowCount = (NBox + NCol - 1) \ NCol
            For i As Integer = 1 To NBox
                Boxes(i) = New CheckBox
                Boxes(i).AutoSize = True
                Boxes(i).Text = CheckText(i)
                Boxes(i).Checked = CheckValue(i)
                ' Fills row by row: with NCol 3, box 5 goes to column 1, row 1.
                panelChecks.Controls.Add(Boxes(i), (i - 1) Mod NCol, (i - 1) \ NCol)
            Next
            ' Layout runs first so that Right and Bottom reflect the auto-sized boxes. The client
            ' area is never narrower than 260.
            panelChecks.PerformLayout()
            Dim W As Integer = Math.Max(panelChecks.Right + 12, 260)
            cmdCancel.Location = New Point(W - cmdCancel.Width - 12, panelChecks.Bottom + 12)
            cmdOK.Location = New Point(cmdCancel.Left - cmdOK.Width - 8, cmdCancel.Top)
            Me.ClientSize = New Size(W, cmdOK.Bottom + 12)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        For i As Integer = 1 To NBox
            ' Cancel skips this copy, so CheckValue keeps the caller's values.
            CheckValue(i) = Boxes(i).Checked
        Next
        ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ReturnValue = MsgBoxResult.Cancel
        Me.Close()
    End Sub
End Class
