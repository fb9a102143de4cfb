Module QI4SORTX

    ''' <summary>
    ''' Sorts SAR(1..INum) without moving it. Fptr and Bptr, each needing indices 0..INum, become a
    ''' circular list headed by node 0, and following Fptr from 0 visits SAR in ascending order.
    ''' Example: SAR = 30,10,20 gives 0, 2, 3, 1, 0.
    ''' </summary>
    Public Sub QI4Sort(ByRef SAR() As Integer, ByVal INum As Integer, ByRef Fptr() As Integer, ByRef Bptr() As Integer)

        Dim EndLoop As Boolean, Left As Integer
        Dim i1 As Integer, i2 As Integer, i3 As Integer, i4 As Integer, i5 As Integer
        Dim New0(2) As Integer, New1(2) As Integer
        Dim k0 As Integer, k1 As Integer, K2 As Integer
        Dim Left0 As Integer, Left1 As Integer

        Try

            Dim StackPtrI0(50) As Integer, StackPtrI1(50) As Integer, StackPtrI2(50) As Integer
            Dim j As Integer

            For Left = 0 To INum
                Fptr(Left) = Left + 1
                Bptr(Left) = Left - 1
            Next Left

            Fptr(INum) = 0
            Bptr(0) = INum

            ' With zero or one item, the identity list built above is already the answer.
            If INum <= 1 Then Exit Sub

            j = 1
            StackPtrI0(j) = 1
            StackPtrI1(j) = INum
            ' Each stack entry is the first node, last node and item count of a sublist still to
            ' sort. Slot 0 is never used.
            StackPtrI2(j) = INum

            Do While j >= 1

                i1 = StackPtrI0(j)
                i2 = StackPtrI1(j)
                i5 = StackPtrI2(j) \ 2
                j = j - 1

                ' For ranges of 42 or more items, the node half way along is swapped with the
                ' first so it becomes the pivot. This keeps already ordered input from always
                ' pivoting on its smallest item.
                If i5 > 20 Then  ' Split because number > 20

                    i3 = i1
                    For Left = 1 To i5
                        i3 = Fptr(i3)
                    Next Left

                    k1 = Fptr(i3)    ' Splice i3 into stream

                    Bptr(k1) = i1
                    K2 = Fptr(i1)
                    Bptr(K2) = i3
                    Fptr(i3) = K2
                    Fptr(i1) = k1

                    k1 = Bptr(i3)
                    Fptr(k1) = i1
                    K2 = Bptr(i1)
                    Fptr(K2) = i3
                    Bptr(i3) = K2
                    Bptr(i1) = k1

                    i1 = i3

                End If

                k0 = SAR(i1) ' Make SAR(i1) the partition item
                i3 = Fptr(i1)
                Left0 = 0
                Left1 = 0
                EndLoop = True

                Do While EndLoop  ' Make linked list containing no same items adjacent to each other

                    If i3 = i2 Then
                        EndLoop = False
                    End If
                    ' The successor is saved before any splice changes Fptr(i3).
                    k1 = Fptr(i3)
                    i4 = SAR(i3)

                    ' Smaller items move just before the pivot in the order met, forming the run
                    ' New0(1) to New1(1). Larger items stay in place and form the run New0(2) to
                    ' New1(2).
                    If i4 < k0 Then
                        Left0 = Left0 + 1

                        If Left0 = 1 Then
                            New0(1) = i3
                        End If

                        New1(1) = i3

                        Fptr(Bptr(i3)) = k1 ' Splice out and re-splice
                        Bptr(k1) = Bptr(i3) ' New list1 = original list1
                        Bptr(i3) = Bptr(i1) ' New list2 = original list2
                        Fptr(Bptr(i1)) = i3 ' and initially empty new list3
                        Bptr(i1) = i3
                        Fptr(i3) = i1
                    ElseIf i4 = k0 Then
                        Fptr(Bptr(i3)) = k1
                        Bptr(k1) = Bptr(i3)
                        Fptr(i3) = Fptr(i1)
                        Fptr(i1) = i3
                        Bptr(i3) = i1
                        Bptr(Fptr(i3)) = i3   'New list itens
                    Else
                        Left1 = Left1 + 1

                        If Left1 = 1 Then
                            New0(2) = i3
                        End If

                        New1(2) = i3

                    End If

                    i3 = k1

                Loop

                ' The larger run is pushed first so the smaller one is sorted next. This keeps the
                ' stack near log2 of INum entries. Runs of one item are already in place.
                If Left0 >= Left1 Then

                    If Left0 > 1 Then
                        j = j + 1
                        StackPtrI0(j) = New0(1) ' Stack new splice items sorted
                        StackPtrI1(j) = New1(1)
                        StackPtrI2(j) = Left0

                        If Left1 > 1 Then
                            j = j + 1
                            StackPtrI0(j) = New0(2)
                            StackPtrI1(j) = New1(2)
                            StackPtrI2(j) = Left1
                        End If
                    End If

                ElseIf Left1 > 1 Then
                    j = j + 1
                    StackPtrI0(j) = New0(2)
                    StackPtrI1(j) = New1(2)
                    StackPtrI2(j) = Left1

                    If Left0 > 1 Then
                        j = j + 1
                        StackPtrI0(j) = New0(1)
                        StackPtrI1(j) = New1(1)
                        StackPtrI2(j) = Left0
                    End If
                End If

            Loop

        Catch ex As Exception

            ' On failure the links may hold only a partial order.
            Call ExceptionMessage(ex, "")

        End Try

    End Sub

End Module
