Friend Class frmListEditByButton
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' This form never assigns ListName. It holds whatever the caller set before showing the
    ''' dialog.
    ''' </summary>
    Public ListName As String
    Public ReturnValue As MsgBoxResult

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' Activated runs each time the form regains focus, so Cancel becomes the focused button
        ' again and Enter cancels rather than creating a list.
        SetFocusTo(Me.cmdCancel)

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' Set first so that every close except a successful create reports Cancel: the Cancel
            ' button, Escape, the window's close box, or a failure later in this method.
            Me.ReturnValue = MsgBoxResult.Cancel

            SetPictureRout.FormSetIcon(Me, 183)

            ' KeyPreview is set in the designer, so the form sees Escape before the focused button
            ' does.
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdMs1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMs1.Click
        MeLevelOnly("MS")
    End Sub
    Private Sub cmdPl1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPl1.Click
        MeLevelOnly("PL")
    End Sub
    Private Sub cmdMsPl1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMsPl1.Click
        MeLevelOnly("PLBELOW")
    End Sub

    Private Sub cmdA11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdA11.Click
        MeLevelOnly("A1")
    End Sub

    Private Sub cmdA21_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdA21.Click
        MeLevelOnly("A2")
    End Sub
    Private Sub cmdA1A21_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdA1A21.Click
        MeLevelOnly("ADV")
    End Sub

    Private Sub cmdC11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC11.Click
        MeLevelOnly("C1")
    End Sub
    Private Sub cmdC21_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC21.Click
        MeLevelOnly("C2")
    End Sub

    Private Sub cmdC3A1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC3A1.Click
        MeLevelOnly("C3A")
    End Sub
    Private Sub cmdC3B1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC3B1.Click
        MeLevelOnly("C3B")
    End Sub
    Private Sub cmdC3AC3B1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC3AC3B1.Click
        MeLevelOnly("C3")
    End Sub

    Private Sub cmdC41_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC41.Click
        MeLevelOnly("C4")
    End Sub
    Private Sub MeLevelOnly(ByVal LevelStr As String)

        Try
            Dim Success As Boolean

            ' False builds the list from this level alone. The combined buttons pass one code of
            ' their own ("PLBELOW", "ADV", "C3") in a single call, not two levels.
            ListCreateLevel(ListName, LevelStr, False, Success)

            ' On failure the dialog stays open with ReturnValue still Cancel, so the user can pick
            ' another level or cancel.
            If Success Then
                Me.ReturnValue = MsgBoxResult.Ok
                Me.Close()
            End If

        Catch ex As Exception
            ' A thrown error leaves the form open and ReturnValue unchanged.
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdMs2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMs2.Click
        MeLevelAndBelow("MS")
    End Sub
    Private Sub cmdPl2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPl2.Click
        MeLevelAndBelow("PL")
    End Sub
    Private Sub cmdMsPl2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMsPl2.Click
        MeLevelAndBelow("PLBELOW")
    End Sub


    Private Sub cmdA12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdA12.Click
        MeLevelAndBelow("A1")
    End Sub
    Private Sub cmdA22_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdA22.Click
        MeLevelAndBelow("A2")
    End Sub
    Private Sub cmdA1A22_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdA1A22.Click
        MeLevelAndBelow("ADV")
    End Sub


    Private Sub cmdC12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC12.Click
        MeLevelAndBelow("C1")
    End Sub
    Private Sub cmdC22_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC22.Click
        MeLevelAndBelow("C2")
    End Sub

    Private Sub cmdC3A2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC3A2.Click
        MeLevelAndBelow("C3A")
    End Sub
    Private Sub cmdC3B2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC3B2.Click
        MeLevelAndBelow("C3B")
    End Sub
    Private Sub cmdC3AC3B2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC3AC3B2.Click
        MeLevelAndBelow("C3")
    End Sub

    Private Sub cmdC42_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdC42.Click
        MeLevelAndBelow("C4")
    End Sub
    Private Sub MeLevelAndBelow(ByVal LevelStr As String)

        Try
            Dim Success As Boolean
            ' True is the only difference from MeLevelOnly. Both rows of buttons pass the same
            ' level codes.
            ListCreateLevel(ListName, LevelStr, True, Success)

            If Success Then
                Me.ReturnValue = MsgBoxResult.Ok
                Me.Close()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
End Class
