''' <summary>
''' Asks for a font size in whole points (6 to 40) and shows a sample. ReturnValue is
''' MsgBoxResult.Ok when the user accepts; FontSize then holds the choice.
''' </summary>
Friend Class frmGridFontsize

    Public FormCaption As String = String.Empty
    Public FontSize As Short = 9
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ReturnValue = MsgBoxResult.Cancel
        Me.Text = FormCaption
        nudSize.Value = Math.Max(nudSize.Minimum, Math.Min(nudSize.Maximum, CDec(FontSize)))
        SelectAllOnEnterRout.SelectAllOnEnterNumericUpDown(nudSize)
        UpdateSample()
    End Sub

    Private Sub UpdateSample()
        lblSample.Font = New Font(Me.Font.FontFamily, CSng(nudSize.Value))
    End Sub

    Private Sub nudSize_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudSize.ValueChanged
        UpdateSample()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        FontSize = CShort(nudSize.Value)
        ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
