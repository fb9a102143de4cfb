Module AmpersandX

    Public Function Ampersand(PassedStr As String) As String
        If String.IsNullOrEmpty(PassedStr) Then Return String.Empty
        ' Doubling makes Windows Forms labels and menus show a literal & instead of an access-key
        ' marker.
        Return PassedStr.Replace("&", "&&")
    End Function

    Public Function RemoveAmpersand(PassedStr As String) As String
        If String.IsNullOrEmpty(PassedStr) Then Return String.Empty
        Return PassedStr.Replace("&&", "&")
    End Function


    ''' <summary>
    ''' For example, "&amp;File &amp;&amp; Edit" becomes "File &amp; Edit".
    ''' </summary>
    Public Function RemoveUnderscoreAmpersand(PassedStr As String) As String
        If String.IsNullOrEmpty(PassedStr) Then Return String.Empty
        'Order of replacement is important: && -> #amp#, & -> '', #amp# -> &
        Return PassedStr.Replace("&&", "#amp#").Replace("&", "").Replace("#amp#", "&")
    End Function

End Module
