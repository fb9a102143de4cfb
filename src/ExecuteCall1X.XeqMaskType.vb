Partial Module ExecuteCall1X
    ''' <summary>
    ''' How ExecuteCallSupportRout.DecodeXeqMask lays out the names of the set bits (its Mode).
    ''' </summary>
    Public Enum XeqMaskSubroutType
        XEQ_MASK_NONE = 0
    End Enum
End Module
