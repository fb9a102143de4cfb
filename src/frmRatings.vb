''' <summary>
''' Edits the names of the music ratings 1 to 5 (kept in the registry). An empty name goes back
''' to the default name. The grids and lists show the new names at once.
''' </summary>
Friend Class frmRatings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text boxes indexed by rating number; slot 0 stays empty so that each index equals the rating
    ''' it edits, and Length - 1 equals the rating count N.
    ''' </summary>
    Private txtName() As TextBox

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim N As Integer = PhaseRatingRhythmX.RatingArrayGetCount()
            ReDim txtName(N)
            For R As Integer = 1 To N
                Dim L As New Label With {.Text = "Rating " & R & ":", .Location = New Point(12, 15 + (R - 1) * 32), .Size = New Size(70, 20)}
                txtName(R) = New TextBox With {.Location = New Point(88, 12 + (R - 1) * 32), .Size = New Size(220, 22), .Name = "txtName" & R}
                ' Keeps only the name part of the displayed rating text, which starts with the
                ' number and " - ": for rating 3, Len("3 - ") is 4, so the text from character 5
                ' on is kept.
                txtName(R).Text = Mid(PhaseRatingRhythmX.RatingToStr(R), Len(R & " - ") + 1)
                Me.Controls.Add(L)
                Me.Controls.Add(txtName(R))
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDefaults.Click
        For R As Integer = 1 To txtName.Length - 1
            txtName(R).Text = PhaseRatingRhythmX.RatingDefaultNames(R)
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            For R As Integer = 1 To txtName.Length - 1
                ' Each text is trimmed before it is stored, so a name of spaces only is written as
                ' an empty string.
                RegistryX.RegistryWriteString(PhaseRatingRhythmX.REG_RATING_NAME & R, txtName(R).Text.Trim)
            Next
            ' Runs only after all N names have been written, and the music windows are reloaded
            ' only after that.
            PhaseRatingRhythmX.RatingArrayInit()
            MusicX.MusicReloadAllWindows(0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' The form closes even when a write failed, once the error has been shown.
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
