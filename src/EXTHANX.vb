Module EXTHANX

    ''' <summary>
    ''' The handle a text names: a plain number, a number in parentheses at the end ("Swing Thru
    ''' (634)", the form the boxes write back), or else the first handle the text parses to.
    ''' 0 when there is none.
    ''' </summary>
    Public Function FirstHandleFromString(ByVal HandleStr As String) As Short
        Dim M As System.Text.RegularExpressions.Match
        Dim NHandl As Integer
        Dim Handl(80) As Short
        Dim Unknown As String = ""
        Dim N As Integer
        If String.IsNullOrEmpty(HandleStr) Then Return 0
        HandleStr = HandleStr.Trim
        M = System.Text.RegularExpressions.Regex.Match(HandleStr, "^(?:.*\()?\s*(\d{1,5})\s*\)?$")
        If M.Success Then
            N = CInt(M.Groups(1).Value)
            If N > 0 AndAlso N <= Short.MaxValue Then Return CShort(N)
            Return 0
        End If
        PARSROUTX.ParseTextString(HandleStr, Unknown, NHandl, Handl, 5)
        If NHandl <= 0 Then Return 0
        Return Handl(1)
    End Function

End Module
