Module BitShiftX
    ''' <summary>
    ''' VB masks an Integer shift count to 0..31, so a count of 32 shifts by 0.
    ''' </summary>
    Public Function Shift32Left(Value As Integer, _
                                NumBits As Integer) As Integer
        'Value is an integer, and NumBits is the number of bits to shift it to the left.
        Shift32Left = Value << NumBits
    End Function
    '
    ''' <summary>
    ''' Need to write our own routine because VB6 routine messes up on sign bits.
    ''' </summary>
    ''' <param name="Value">Integer to be shifted</param>
    ''' <param name="NumBits">Number of bits to be shifted right by</param>
    ''' <returns>Shifted integer</returns>
    ''' <remarks></remarks>
    Public Function Shift32Right(Value As Integer, _
                                 NumBits As Integer) As Integer
        'Shifting to the right distributes the sign bit to
        'the ones entering the high order bits.
        'The Shr function should NOT be used because it acts differently than
        'the real low level CPU instruction.
        Try
            ' For negative values this is a logical shift, with zero entering bit 31. -8 shifted
            ' by 1 gives &H7FFFFFFC, and shifted by 4 gives &H0FFFFFFF. A count of zero or less
            ' returns Value unchanged.
            If NumBits > 0 Then
                If Value < 0 Then  'Check sign bit
                    Dim Work As Integer
                    Work = Value
                    Work = Work And &H7FFFFFFF          'Mask off sign bit
                    Work = Work >> 1                    'Shift right
                    Work = Work Or &H40000000           'Put in sign bit
                    ' Subtraction binds before >>, so this shifts by NumBits - 1.
                    Work = Work >> NumBits - 1          'Shift additional bits
                    Return Work
                Else
                    'If it is already normal, it is easy
                    Return Value >> NumBits
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "Input (hex) = " & Hex(Value))
        End Try
        Return Value
    End Function
    '
    Public Function Shift16Left(Value As Short, _
                                NumBits As Integer) As Short

        'Value is an integer, and NumBits is the number of bits to shift it to the left.
        Shift16Left = CShort(Value << (NumBits And 15))
    End Function
    '
    ''' <summary>
    ''' Need to write our own routine because VB6 routine messes up on sign bits.
    ''' </summary>
    ''' <param name="Value">Integer to be shifted</param>
    ''' <param name="NumBits">Number of bits to be shifted right by</param>
    ''' <returns>Shifted integer</returns>
    ''' <remarks></remarks>
    Public Function Shift16Right(Value As Short, _
                                 NumBits As Integer) As Short

        'Shifting to the right distributes the sign bit to
        'the ones entering the high order bits.
        'The Shr function should NOT be used because it acts differently than
        'the real low level CPU instruction.
        Try
            ' Does the same logical shift on 16 bits: -8 shifted by 1 gives &H7FFC. A count of
            ' zero or less leaves the result unassigned, so 0 is returned rather than Value. A
            ' throw also returns 0.
            If NumBits > 0S Then
                If Value < 0S Then  'Check sign bit
                    Dim WorkW As Short

                    WorkW = Value
                    WorkW = CShort(WorkW And 32767S)                             'Mask off sign bit
                    WorkW >>= 1S                    'Shift right
                    WorkW = CShort(WorkW Or 16384S)                             'Put in sign bit
                    WorkW = CShort(WorkW >> ((NumBits - 1) And 15))                 'Shift additional bits
                    Shift16Right = WorkW
                Else
                    'If it is already positive, it is easy
                    Shift16Right = CShort(Value >> (NumBits And 15))
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "Input (hex) = " & Hex(Value))
        End Try
        Exit Function
    End Function
End Module
