Option Compare Binary
Option Explicit On
Option Strict On

''' <summary>
''' Splits a 32-bit value into two signed 16-bit halves.
''' </summary>
Module SNGLWORDX
    '
    '=================================================================================
    '
    Public Sub SingleWord(ByVal Word4 As Int32, _
                          ByRef High2 As Int16, _
                          ByRef Low2 As Int16)

        '=========================================================================
        '
        '--- Evaluate the bits; if bit 15 is set for the Low2, treat
        '    it as a negative number in this Word4 because of the
        '    way VB handles Long variables.
        '
        High2 = CType((Word4 And &HFFFF0000) \ &H10000, Int16)
        ' With bit 15 set, the OR sign-extends the low half so that the Int16 conversion does not
        ' overflow. For example, &H00018000 becomes &HFFFF8000, which is -32768.
        If (Word4 And &H8000) <> 0 Then
            Low2 = CType(Word4 Or &HFFFF0000, Int16)
        Else
            ' Without bit 15 the low half is 0 to 32767 and converts directly.
            Low2 = CType(Word4 And &HFFFF, Int16)
        End If
    End Sub
    '
    Public Sub SingleWordUInt(ByVal Word4 As UInt32, _
                              ByRef High2 As Int16, _
                              ByRef Low2 As Int16)

        '=========================================================================
        '
        '--- Evaluate the bits; if bit 15 is set for the Low2, treat
        '    it as a negative number in this Word4 because of the
        '    way VB handles Long variables.  The unsigned value is
        '    reinterpreted as a 32-bit signed integer first.
        '
        SingleWord(Convert.ToInt32(Hex(Word4), 16), High2, Low2)
    End Sub
End Module
