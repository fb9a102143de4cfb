Public Class frmSightCallListSelect
    ''' <summary>
    ''' Set this before showing the form, because Load copies it into the title bar.
    ''' </summary>
    Public FormCaption As String = "Sight Call List Select"
    Public ListName As String
    ''' <summary>
    ''' Stays False on Cancel, Escape or Ctrl+Q, and ListName then stays Nothing, so callers should
    ''' test this flag first.
    ''' </summary>
    Public WasSelectedFlag As Boolean = False

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = Me.FormCaption
            ' A failure here is only reported, and the form still opens.
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Both fields are set before Close, so the caller can read them once the dialog returns.
    ''' </summary>
    Private Sub MeSelect(ByVal PassedListName As String)
        Me.ListName = PassedListName
        Me.WasSelectedFlag = True
        Me.Close()
    End Sub
    Private Sub cmdShortcutMs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutMs.Click
        Me.MeSelect("MS")
    End Sub
    Private Sub cmdShortcutPl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutPl.Click
        Me.MeSelect("PL")
    End Sub
    Private Sub cmdShortcutA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutA1.Click
        Me.MeSelect("A1")
    End Sub
    Private Sub cmdShortcutA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutA2.Click
        Me.MeSelect("A2")
    End Sub
    Private Sub cmdShortcutAdv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutAdv.Click
        ' The caption reads A1+A2, but the code returned is ADV.
        Me.MeSelect("ADV")
    End Sub

    Private Sub cmdShortcutC1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutC1.Click
        Me.MeSelect("C1")
    End Sub

    Private Sub cmdShortcutC2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutC2.Click
        Me.MeSelect("C2")
    End Sub

    Private Sub cmdShortcutC3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutC3a.Click
        Me.MeSelect("C3A")
    End Sub

    Private Sub cmdShortcutC3b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutC3b.Click
        Me.MeSelect("C3B")
    End Sub

    Private Sub cmdShortcutC4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutC4.Click
        Me.MeSelect("C4")
    End Sub

    Private Sub cmdShortcutMsPl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutBMsPl.Click
        ' The caption reads MS+PL, but the code returned is PLBELOW.
        Me.MeSelect("PLBELOW")
    End Sub

    Private Sub cmdShortcutC3aC3b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutC3aC3b.Click
        ' The caption reads C3A+C3B, but the code returned is C3.
        Me.MeSelect("C3")
    End Sub
End Class
