Partial Friend Class frmFreqCount
    ' Under a display without a window manager Activated may never come; Shown does the same
    ' first-time work (the ThisFormFtt flag keeps it to once).
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me_Activated(sender, e)
    End Sub
End Class
