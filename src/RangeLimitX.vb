Module RangeLimitX

    ''' <summary>
    ''' Value held within MinVal..MaxVal: below gives MinVal, above gives MaxVal.
    ''' </summary>
    Public Function RangeLimitInt32(ByVal Value As Integer, ByVal MinVal As Integer, ByVal MaxVal As Integer) As Integer
        If Value < MinVal Then Return MinVal
        If Value > MaxVal Then Return MaxVal
        Return Value
    End Function

    Public Function RangeLimitInt16(ByVal Value As Integer, ByVal MinVal As Short, ByVal MaxVal As Short) As Short
        If Value < MinVal Then Return MinVal
        If Value > MaxVal Then Return MaxVal
        Return CShort(Value)
    End Function

End Module
