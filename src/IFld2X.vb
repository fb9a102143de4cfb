Module IFld2X

    ''' <summary>
    ''' Returns bits StartBit..EndBit of IWord2, moved to the low end, with bit 0 the most
    ''' significant. Expects 0 &lt;= StartBit &lt;= EndBit &lt;= 15, and nothing checks this.
    ''' </summary>
    Public Function IFld2(ByVal StartBit As Int16, ByVal EndBit As Int16, ByVal IWord2 As Int16) As Int16

        Dim ShiftAmount1 As Int16
        Dim ShiftAmount2 As Int16
        Dim TempWord1 As Int16

        ShiftAmount1 = StartBit
        ' The right shift is 15 - (EndBit - StartBit). For &H1234 with StartBit 4 and EndBit 7,
        ' shifting left 4 gives &H2340 and shifting right 12 gives 2.
        ShiftAmount2 = EndBit - StartBit - 15

        'isolate bits
        If ShiftAmount1 = 0 Then
            TempWord1 = IWord2
        Else
            TempWord1 = BitShiftX.Shift16Left(IWord2, ShiftAmount1)
        End If
        If ShiftAmount2 = 0 Then
            IFld2 = TempWord1
        Else
            IFld2 = BitShiftX.Shift16Right(TempWord1, -ShiftAmount2)

        End If

    End Function

    ''' <summary>
    ''' Replaces bits StartBit..EndBit of IWord2 with the low bits of ValueToInsert2 and keeps the
    ''' other bits.
    ''' </summary>
    Public Sub Ifld2Set(ByVal ValueToInsert2 As Int16, ByVal StartBit As Int16, ByVal EndBit As Int16, ByRef IWord2 As Int16)

        Dim ShiftAmount1 As Int16
        Dim ShiftAmount2 As Int16
        Dim ShiftAmount3 As Int16
        Dim Mask As Int16
        Dim TempWord1 As Int16
        ' assemble and execute the following statements
        ' Word := (Word & (iShShiftLeftWord(-1, StartBit) and 
        '                  iShShiftRightWord(-1, -(EndBit - StartBit -15)) and
        '                  iShShiftLeftWord(-1, 15-EndBit)) or
        '          (iShShiftLeftWord(ValueToInsert, 15-EndBit+StartBit) and
        '           iShShiftRightWord(ValueToInsert, -StartBit)) 

        ShiftAmount1 = StartBit
        ShiftAmount2 = EndBit - StartBit - 15
        ShiftAmount3 = 15 - EndBit        'left

        Mask = -1  '(65535)
        If ShiftAmount1 <> 0 Then Mask = BitShiftX.Shift16Left(Mask, ShiftAmount1)
        If ShiftAmount2 <> 0 Then Mask = BitShiftX.Shift16Right(Mask, -ShiftAmount2)
        If ShiftAmount3 <> 0 Then Mask = BitShiftX.Shift16Left(Mask, ShiftAmount3)

        ShiftAmount1 = 15 - EndBit + StartBit
        ShiftAmount2 = -StartBit
        ' For value 5 with StartBit 4 and EndBit 7, shifting left 12 gives &H5000 and shifting
        ' right 4 gives &H0500.
        TempWord1 = ValueToInsert2
        If ShiftAmount1 <> 0 Then TempWord1 = BitShiftX.Shift16Left(TempWord1, ShiftAmount1)
        If ShiftAmount2 <> 0 Then TempWord1 = BitShiftX.Shift16Right(TempWord1, -ShiftAmount2)

        ' Not Mask clears the field in IWord2 before the shifted value is merged in.
        IWord2 = (TempWord1 Or (IWord2 And Not Mask))

    End Sub
End Module
