Module SeqNumDancersToStrX
    ' The number of dancers of a sequence for messages, e.g. 12 gives "12 (6-couple)".
    Public Function SeqNumDancersToStr(ByVal NDancer As Integer) As String
        If NDancer > 0 AndAlso NDancer Mod 2 = 0 Then Return NDancer & " (" & (NDancer \ 2) & "-couple)"
        Return CStr(NDancer)
    End Function
End Module
