Module Y_Or_N

    ''' <summary>
    ''' Returns "Yes" or "No", never empty.
    ''' </summary>
    Public Function BooleanToStrYesOrNo(ByVal ValFlag As Boolean) As String

        If ValFlag Then
            Return "Yes"
        Else
            Return "No"
        End If
    End Function

    ''' <summary>
    ''' False gives String.Empty, so only True shows as text.
    ''' </summary>
    Public Function BooleanToStrYesOrEmpty(ByVal ValFlag As Boolean) As String

        If ValFlag Then
            Return "Yes"
        Else
            Return String.Empty
        End If
    End Function

    Public Function BooleanToStrTrueOrEmpty(ByVal ValFlag As Boolean) As String

        If ValFlag Then
            Return "True"
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' This is the reverse of the Yes-or-empty form. Only False shows as "No".
    ''' </summary>
    Public Function BooleanToStrEmptyOrNo(ByVal ValFlag As Boolean) As String

        If ValFlag Then
            Return String.Empty
        Else
            Return "No"
        End If
    End Function


End Module
