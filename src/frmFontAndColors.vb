''' <summary>
''' Lets the user choose a font with its text and background colors, shown on a sample.
''' ModifiedFlag is set when the user accepts a change; CurFont, CurForeColor and CurBackColor
''' then hold the choice.
''' </summary>
Friend Class frmFontAndColors

    Public CurTitle As String = String.Empty
    Public CurFont As Font
    Public CurForeColor As Color = SystemColors.WindowText
    Public CurBackColor As Color = SystemColors.Window
    Public ModifiedFlag As Boolean = False

    ''' <summary>
    ''' These hold the working choice. The Cur fields stay untouched until OK, so Cancel returns
    ''' them unchanged.
    ''' </summary>
    Private NewFont As Font
    Private NewForeColor, NewBackColor As Color

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ModifiedFlag = False
        Me.Text = CurTitle
        ' With no CurFont, editing starts from the form's own font.
        NewFont = If(CurFont, Me.Font)
        NewForeColor = CurForeColor
        NewBackColor = CurBackColor
        UpdateSample()
    End Sub

    Private Sub UpdateSample()
        lblSample.Font = NewFont
        lblSample.ForeColor = NewForeColor
        lblSample.BackColor = NewBackColor
        ' A 9-point Arial font shows as "Arial  9 pt".
        lblSample.Text = NewFont.Name & "  " & NewFont.SizeInPoints & " pt"
    End Sub

    Private Sub cmdFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFont.Click
        ' The dialog opens on the working font. Its color choice is hidden because the colors have
        ' their own buttons.
        Using Dlg As New FontDialog With {.Font = NewFont, .ShowColor = False}
            If Dlg.ShowDialog(Me) = DialogResult.OK Then NewFont = Dlg.Font : UpdateSample()
        End Using
    End Sub

    Private Sub cmdForeColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdForeColor.Click
        ' The sample is redrawn only when the call returns True.
        If ColorDialogX.ColorDialog(NewForeColor, True) Then UpdateSample()
    End Sub

    Private Sub cmdBackColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBackColor.Click
        If ColorDialogX.ColorDialog(NewBackColor, True) Then UpdateSample()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' A Nothing CurFont counts as a change, so OK then sets ModifiedFlag even if the starting
        ' font was kept.
        ModifiedFlag = CurFont Is Nothing OrElse Not NewFont.Equals(CurFont) OrElse NewForeColor <> CurForeColor OrElse NewBackColor <> CurBackColor
        CurFont = NewFont
        CurForeColor = NewForeColor
        CurBackColor = NewBackColor
        Me.Close()
    End Sub

    ''' <summary>
    ''' ModifiedFlag stays False from load, and the Cur fields keep their old values.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
