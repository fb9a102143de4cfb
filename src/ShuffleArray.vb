Option Compare Binary
Option Explicit On
Option Strict On

''' <summary>
''' Shuffles part of an array by swapping random pairs in place.
''' </summary>
Module ShuffleArray
    '
    Public Sub ShuffleArrayInt32(ByRef PassedArray() As Integer, _
                                 ByVal MinIndex As Integer, _
                                 ByVal MaxIndex As Integer, ByVal ShuffleCount As Integer)
        '
        '=========================================================================
        '
        '--- This subroutine will shuffle an array of integers in the range
        '   (MinIndex to MaxIndex)
        '
        '--- Locals
        '
        Try
            '
            Dim Index1 As Integer
            Dim Index2 As Integer
            Dim Temp As Integer
            ' A new Random is seeded from the clock, so calls in quick succession can give the
            ' same shuffle.
            Dim Rand As New System.Random

            With Rand
                For Count As Integer = 1 To ShuffleCount
                    Index1 = MaxIndex + 1
                    ' Next's upper bound is exclusive, so picks fall within MinIndex to MaxIndex
                    ' and this loop runs once.
                    Do While Index1 > MaxIndex
                        Index1 = .Next(MinIndex, MaxIndex + 1)
                    Loop
                    '
                    Index2 = MaxIndex + 1
                    Do While Index2 > MaxIndex
                        Index2 = .Next(MinIndex, MaxIndex + 1)
                    Loop
                    '
                    If Index1 <> Index2 Then
                        Temp = PassedArray(Index1)
                        PassedArray(Index1) = PassedArray(Index2)
                        PassedArray(Index2) = Temp
                    End If
                Next Count
            End With
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
