Module DoubleWordX
	Public Function DoubleWord(ByVal HighWord2 As Short, ByVal LowWord2 As Short) As Integer
		' The mask stops a negative low word from setting the high 16 bits.
		Return HighWord2 * 65536 Or (LowWord2 And &HFFFF)
	End Function

	Public Function DoubleWordUInt(ByVal HighWord2 As Short, ByVal LowWord2 As Short) As UInteger
        ' Goes through hex text so that a negative Integer keeps its bit pattern, e.g. -1 gives
        ' "FFFFFFFF", which is 4294967295.
        Return Convert.ToUInt32(Hex(DoubleWord(HighWord2, LowWord2)), 16)
    End Function

    Public Function QuadrupleWord(ByVal HighWord4 As Integer, ByVal LowWord4 As Integer) As Long
        QuadrupleWord = HighWord4 * 65536L * 65536L Or (LowWord4 And &HFFFFFFFFL)
    End Function
End Module
