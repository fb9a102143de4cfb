Module InsertedFormationSizeX

    ' Lets the user pick the size of the dancers in a formation picture, between SizeMin and
    ' SizeMax. FormationSize is changed only when the user chooses OK; OkFlag tells which.
    Public Sub InsertedFormationSizeEdit(ByRef FormationSize As Integer, ByRef OkFlag As Boolean, _
                                         ByVal SizeMin As Integer, ByVal SizeMax As Integer, ByVal FormTitle As String)
        OkFlag = False
        Try
            Using F As New frmInsertedFormationSize
                F.FormationSize4 = FormationSize
                F.DancerSizeMin = SizeMin
                F.DancerSizeMax = SizeMax
                F.FormTitle = FormTitle
                F.ShowDialog()
                If F.ReturnValue = MsgBoxResult.Ok Then
                    FormationSize = F.FormationSize4
                    OkFlag = True
                End If
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
