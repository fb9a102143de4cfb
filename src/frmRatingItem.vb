''' <summary>
''' Asks for the rating (0 = not set, 1 to 5) of one music item or of several. The caller sets
''' ItemTitle and RatingVal (-1 when the selected items differ), shows the dialog, and reads
''' ReturnValue (1 for OK) and RatingVal.
''' </summary>
Friend Class frmRatingItem
    Inherits System.Windows.Forms.Form

    Public ItemTitle As String = ""
    Public RatingVal As Integer = -1
    Public ReturnValue As Integer = 0

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblTitle.Text = ItemTitle
            ComboBoxRoutX.ComboBoxPopulateBegin(comboRating)
            ComboBoxRoutX.ComboBoxAddItem(comboRating, "(not set)", 0)
            For R As Integer = 1 To PhaseRatingRhythmX.RatingArrayGetCount()
                ComboBoxRoutX.ComboBoxAddItem(comboRating, PhaseRatingRhythmX.RatingToStr(R), R)
            Next
            ComboBoxRoutX.ComboBoxPopulateEnd(comboRating)
            ' Several items with different ratings show no rating until one is chosen.
            If RatingVal >= 0 Then ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboRating, RatingVal, 0)
            MeUpdateButtons()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub comboRating_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboRating.SelectedIndexChanged
        MeUpdateButtons()
    End Sub

    Private Sub MeUpdateButtons()
        cmdOK.Enabled = comboRating.SelectedIndex >= 0
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        RatingVal = ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRating)
        ReturnValue = 1
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ReturnValue = 0
        Me.Close()
    End Sub

End Class
