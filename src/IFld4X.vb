Module IFld4X

    ''' <summary>
    ''' Returns bits StartBit..EndBit of IWord4, moved to the low end, with bit 0 the most
    ''' significant. Expects 0 &lt;= StartBit &lt;= EndBit &lt;= 31, and nothing checks this.
    ''' </summary>
    Public Function IFld4(ByVal StartBit As Int16, ByVal EndBit As Int16, ByVal IWord4 As Int32) As Int32

        Dim ShiftAmount1 As Int32
        Dim ShiftAmount2 As Int32
        Dim TempWord1 As Int32

        ShiftAmount1 = StartBit
        ' For &H12345678 with StartBit 8 and EndBit 15, shifting left 8 gives &H34567800 and
        ' shifting right 24 gives &H34.
        ShiftAmount2 = EndBit - StartBit - 31

        'isolate bits
        If ShiftAmount1 = 0 Then
            TempWord1 = IWord4
        Else
            TempWord1 = BitShiftX.Shift32Left(IWord4, ShiftAmount1)
        End If
        If ShiftAmount2 = 0 Then
            IFld4 = TempWord1
        Else
            IFld4 = BitShiftX.Shift32Right(TempWord1, -ShiftAmount2)
        End If

    End Function

    ''' <summary>
    ''' Replaces bits StartBit..EndBit of IWord4 with the low bits of ValueToInsert4 and keeps the
    ''' other bits.
    ''' </summary>
    Public Sub Ifld4Set(ByVal ValueToInsert4 As Int32, ByVal StartBit As Int16, ByVal EndBit As Int16, ByRef IWord4 As Int32)

        Dim ShiftAmount1 As Int32
        Dim ShiftAmount2 As Int32
        Dim ShiftAmount3 As Int32
        Dim Mask As Int32
        Dim TempWord1 As Int32
        ' assemble and execute the following statements
        ' Word := (Word & (iShShiftLeftWord(-1, StartBit) and 
        '                  iShShiftRightWord(-1, -(EndBit - StartBit -31)) and
        '                  iShShiftLeftWord(-1, 31-EndBit)) or
        '          (iShShiftLeftWord(ValueToInsert4, 31-EndBit+StartBit) and
        '           iShShiftRightWord(ValueToInsert4, -StartBit)) 

        ShiftAmount1 = StartBit
        ShiftAmount2 = EndBit - StartBit - 31
        ShiftAmount3 = 31 - EndBit        'left

        Mask = -1
        If ShiftAmount1 <> 0 Then Mask = BitShiftX.Shift32Left(Mask, ShiftAmount1)
        If ShiftAmount2 <> 0 Then Mask = BitShiftX.Shift32Right(Mask, -ShiftAmount2)
        If ShiftAmount3 <> 0 Then Mask = BitShiftX.Shift32Left(Mask, ShiftAmount3)

        ShiftAmount1 = 31 - EndBit + StartBit
        ShiftAmount2 = -StartBit
        ' For value 5 with StartBit 8 and EndBit 15, shifting left 24 gives &H05000000 and
        ' shifting right 8 gives &H00050000.
        TempWord1 = ValueToInsert4
        If ShiftAmount1 <> 0 Then TempWord1 = BitShiftX.Shift32Left(TempWord1, ShiftAmount1)
        If ShiftAmount2 <> 0 Then TempWord1 = BitShiftX.Shift32Right(TempWord1, -ShiftAmount2)

        ' Not Mask clears the field in IWord4 before the shifted value is merged in.
        IWord4 = (TempWord1 Or (IWord4 And Not Mask))

    End Sub

End Module
