Partial Friend Class frmSqdbFindRec

    ''' <summary>The formation shown follows the perm: a formation picked by hand is put back to the perm's.</summary>
    Private Sub comboFormation_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboFormation.SelectedIndexChanged
        If MeLoadedFlag AndAlso comboFormation.Focused Then MeShowPerm()
    End Sub
End Class
