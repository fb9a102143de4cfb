Module QI4SORT2X

    ''' <summary>
    ''' Rearranges SAR so SAR(1..INum) follows the link order QI4Sort built for the same array and
    ''' count. The links are copied, so the passed ones stay unchanged. Example: 30,10,20 with 0, 2,
    ''' 3, 1 becomes 10,20,30.
    ''' </summary>
    Public Sub QI4Sort2(ByRef SAR() As Integer, ByVal INum As Integer, ByRef PassedFptr() As Integer, ByRef PassedBptr() As Integer)

        Try

            If INum <= 1 Then Exit Sub

            Dim k As Integer, k2 As Integer, K3 As Integer, k4 As Integer
            Dim fptr(INum) As Integer, bptr(INum) As Integer
            Dim i1 As Integer

            For i1 = 0 To INum
                bptr(i1) = PassedBptr(i1)
                fptr(i1) = PassedFptr(i1)
            Next i1

            ' Positions 1..i1 are final, so fptr(i1) is the node that belongs at i1+1. It trades
            ' list places and values with node i1+1, and the last position then needs no pass.
            For i1 = 0 To INum - 1

                k = fptr(i1)
                k2 = i1 + 1

                If k2 <> k Then

                    ' k2 directly after k needs its own relink.
                    If bptr(k2) = k Then

                        bptr(k2) = bptr(k)
                        fptr(bptr(k2)) = k2
                        fptr(k) = fptr(k2)
                        bptr(fptr(k)) = k
                        fptr(k2) = k
                        bptr(k) = k2

                    Else

                        bptr(fptr(k)) = k2
                        fptr(bptr(k2)) = k

                        If k2 + 1 <> k Then
                            fptr(bptr(k)) = k2
                            bptr(fptr(k2)) = k
                        End If

                        K3 = fptr(k2)
                        fptr(k2) = fptr(k)
                        fptr(k) = K3

                        K3 = bptr(k2)
                        bptr(k2) = bptr(k)
                        bptr(k) = K3

                    End If

                    k4 = SAR(k2)
                    SAR(k2) = SAR(k)
                    SAR(k) = k4

                End If

            Next i1

        Catch ex As Exception

            Call ExceptionMessage(ex, "")

        End Try

    End Sub

End Module
