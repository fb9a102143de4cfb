Imports Microsoft.VisualBasic.CompareMethod

Module QSSORTX

    ''' <summary>
    ''' This is the same linked-list sort as QI4Sort, for StrArray(1..INum). Fptr and Bptr need
    ''' indices 0..INum, and StrArray is not reordered. CaseSensitiveFlag is only read.
    ''' </summary>
    Public Sub QSSort(ByRef StrArray() As String, ByVal INum As Integer, ByRef Fptr() As Integer, ByRef Bptr() As Integer, ByRef CaseSensitiveFlag As Boolean)

        'Run twice as fast with Integer as with Long

        Dim EndLoop As Boolean, Comparison As Microsoft.VisualBasic.CompareMethod, Left As Integer, Cmp As Integer
        Dim i1 As Integer, i2 As Integer, i3 As Integer, i4 As Integer
        Dim New0(2) As Integer, New1(2) As Integer
        Dim k1 As Integer, k2 As String
        Dim Left0 As Integer, Left1 As Integer

        ' 30 slots are enough because the smaller run is always pushed last and sorted next.
        Dim StackPtrI0(30) As Integer, StackPtrI1(30) As Integer, StackPtrI2(30) As Integer
        Dim j As Integer

        ' Any exception is swallowed by the empty Catch, and the caller then gets links that may
        ' be only partly sorted.
        Try

            For Left = 0 To INum
                Fptr(Left) = Left + 1
                Bptr(Left) = Left - 1
            Next Left

            Fptr(INum) = 0
            Bptr(0) = INum

            If INum <= 1 Then Exit Sub

            j = 1
            StackPtrI0(j) = 1
            StackPtrI1(j) = INum
            StackPtrI2(j) = INum

            ' Binary orders by character code, so "B" sorts before "a". Text ignores case, so "a"
            ' and "A" compare equal and end up grouped with the pivot.
            If CaseSensitiveFlag Then
                Comparison = Microsoft.VisualBasic.CompareMethod.Binary
            Else
                Comparison = Microsoft.VisualBasic.CompareMethod.Text 'Default
            End If

            Do While j >= 1

                i1 = StackPtrI0(j)
                i2 = StackPtrI1(j)
                i4 = StackPtrI2(j) \ 2
                j = j - 1

                ' For 42 or more items, the middle node is swapped to the front to serve as pivot.
                If i4 > 20 Then  'Split because number > 20

                    i3 = i1
                    For Left = 1 To i4
                        i3 = Fptr(i3)
                    Next Left

                    k1 = Fptr(i3)    'Splice i3 into stream
                    Bptr(k1) = i1
                    Cmp = Fptr(i1)
                    Bptr(Cmp) = i3
                    Fptr(i3) = Cmp
                    Fptr(i1) = k1

                    k1 = Bptr(i3)
                    Fptr(k1) = i1
                    Cmp = Bptr(i1)
                    Fptr(Cmp) = i3
                    Bptr(i3) = Cmp
                    Bptr(i1) = k1

                    i1 = i3

                End If

                k2 = StrArray(i1) 'Make StrArray(i1) the partition item
                i3 = Fptr(i1)
                Left0 = 0
                Left1 = 0
                EndLoop = True

                Do While EndLoop  'Make linked list containing no same items adjacent to each other

                    If i3 = i2 Then
                        EndLoop = False
                    End If

                    ' The successor is saved before the splices below change Fptr(i3).
                    k1 = Fptr(i3)

                    ' StrComp returns only -1, 0 or 1, so Case Else means StrArray(i3) sorts after
                    ' the pivot and stays in place.
                    Select Case StrComp(StrArray(i3), k2, Comparison)

                        Case -1

                            ' Smaller strings move just before the pivot, keeping the order met,
                            ' as one run.
                            Left0 = Left0 + 1
                            If Left0 = 1 Then
                                New0(1) = i3
                            End If

                            New1(1) = i3

                            Fptr(Bptr(i3)) = k1  'Splice out and re-splice
                            Bptr(k1) = Bptr(i3)  'New list1 = original list1
                            Bptr(i3) = Bptr(i1)  'New list2 = original list2
                            Fptr(Bptr(i1)) = i3  'and initially empty new list3
                            Bptr(i1) = i3
                            Fptr(i3) = i1

                        ' Equal strings join the pivot and drop out of every later pass.
                        Case 0

                            Fptr(Bptr(i3)) = k1      'Onto new list item itself
                            Bptr(k1) = Bptr(i3)
                            Fptr(i3) = Fptr(i1)
                            Fptr(i1) = i3
                            Bptr(i3) = i1
                            Bptr(Fptr(i3)) = i3   'New list itens

                        Case Else

                            Left1 = Left1 + 1
                            If Left1 = 1 Then
                                New0(2) = i3
                            End If

                            New1(2) = i3

                    End Select

                    i3 = k1

                Loop

                ' Runs of one item need no further pass.
                If Left0 >= Left1 Then

                    If Left0 > 1 Then
                        j = j + 1
                        StackPtrI0(j) = New0(1) 'Stack new splice items sorted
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

        Catch

        End Try

    End Sub

End Module
