Module LocaleRoutX
    Private Const LOCALE_SYSTEM_DEFAULT As Integer = &H800 '{*  Default SYSTEM_NATIVE locale  *}
    Private Const LOCALE_USER_DEFAULT As Integer = &H400 '{*  Default USER_DEFAULT locale  *}
    Private Const LOCALE_ILANGUAGE As Integer = &H1 ' language id
    Private Const LOCALE_SCURRENCY As Integer = &H14 'local monetary symbol

    ''' <summary>
    ''' Filled on first use by LocaleTranslate. If LocaleInit fails it stays empty, and
    ''' initialisation is tried again on the next call.
    ''' </summary>
    Private LanguageIdStr As String = String.Empty

#Region "P/Invoke Bindings"

    Friend NotInheritable Class NativeMethods
        Friend Declare Function GetLocaleInfo Lib "kernel32.dll" Alias "GetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, _
            ByVal lpLCData As String, ByVal cchData As Integer) As Integer

        Friend Declare Function GetUserDefaultLCID Lib "kernel32.dll" () As Integer

        Private Sub New()
        End Sub
    End Class

#End Region

    Public Function LocaleCurrencySymbol() As String
        Dim strBuffer As String = Space$(100)
        Dim res As Integer
        ' The buffer starts as spaces, so if the call writes nothing, no null is found and
        ' LpstrToVbString returns an empty string.
        res = NativeMethods.GetLocaleInfo(LOCALE_USER_DEFAULT, LOCALE_SCURRENCY, strBuffer, 99)
        Return LpstrToVbString(strBuffer)
    End Function

    Public Function LocaleTranslate(ByVal PassedStr As String) As String
        Try
            If String.IsNullOrEmpty(LanguageIdStr) Then
                LocaleInit()
            End If
            ' The language id is kept as four hex digits. Only German (Germany) has a translation,
            ' and every other input comes back unchanged.
            Select Case LanguageIdStr
                Case "0407" 'German(Germany)
                    Select Case PassedStr
                        Case "Ctrl"
                            Return "Strg"
                    End Select
            End Select
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
        Return PassedStr
    End Function

    Private Sub LocaleInit()
        Try
            Dim ThreadLocale As Integer = NativeMethods.GetUserDefaultLCID()

            Dim L As Integer
            Dim LanguageIdStrTemp As String = New String(vbNullChar, 128) ' Create a buffer
            L = NativeMethods.GetLocaleInfo(ThreadLocale, LOCALE_ILANGUAGE, LanguageIdStrTemp, 128)
            ' L includes the terminating null, so L = 5 keeps "0407". If L is 0 the call failed,
            ' Substring throws, and LanguageIdStr stays empty.
            LanguageIdStr = LanguageIdStrTemp.Substring(0, L - 1)
        Catch EX As Exception When TypeOf EX Is DllNotFoundException OrElse TypeOf EX Is EntryPointNotFoundException
            ' No kernel32 here (Mono): the same language id, from the current culture.
            LanguageIdStr = Globalization.CultureInfo.CurrentCulture.LCID.ToString("X4")
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    Private Function LpstrToVbString(ByVal s As String) As String
        Dim i As Integer = InStr(s, vbNullChar)
        If i > 0 Then
            Return s.Substring(0, i - 1)
        Else
            Return ""
        End If
    End Function

End Module
