Module HtmlCountryFlagX
    Private Const BaseFlags As String = _
        "data:image/gif;base64,R0lGOD"
    ''' <summary>
    ''' Closes the src attribute's quote, so every tag must open it with src="" before BaseFlags.
    ''' </summary>
    Private Const DimFlag As String = _
        """ width=19 height=13>"
    ''' <summary>
    ''' Each returned URI is BaseFlags, then one shared middle segment, then a per-country tail;
    ''' changing a segment changes every flag that uses it.
    ''' </summary>
    Private Const Flag13a As String = _
        "dhEwANAJkAAP////8AAAAA/wAAACwAAAAAEwANAAAC"
    Private Const Flag13b As String = _
        "dhEwANAJkAAP8AAP///wAAAAAAACwAAAAAEwANAAAC"
    Private Const Flag13c As String = _
        "dhEwANAJkAAAAAAP8AAP//AAAAACwAAAAAEwANAAAC"
    Private Const Flag13d As String = _
        "dhEwANAJkAAAAA////AAAAAAAAACwAAAAAEwANAAAC"

    Public Enum HtmlCountry
        Usa = 1
        Japan = 2
        Germany = 3
        Sweden = 4
        Denmark = 5
        Czech = 6
        China = 7
    End Enum

    Public Function HtmlCountryFlag(ByVal CountryId As HtmlCountry) _
        As String
        Try
            Select Case CountryId
                Case HtmlCountry.Usa : Return _
                    "<IMG src=""" & BaseFlags & Flag13a & _
                    "LZQvoMswCYEItNrwkGn8yT9dV6ZxjReFYkUiJjOsMvvWzjwP9hvj6wAMCofDAgA7" & _
                    DimFlag
                ' The repeated "A" runs are part of the payload; their counts must stay exact.
                Case HtmlCountry.Japan : Return _
                    "<IMG src=""" & BaseFlags & _
                    "lhEwANAPcAAP///wAAAP8A" & _
                    New String("A"c, 1012) & _
                    "ACwAAAAAEwANAAAIQgADCBxIsGBBAAgTKlyIUCDDhwod" & _
                    "MhQgAKJEhRQpPryIMGNGhhwBeNS4MOTIiiUDTPwIUuVKiy4hbowpM6XBmwUDAgA7" & _
                    DimFlag
                Case HtmlCountry.Germany : Return _
                    "<IMG src=""" & BaseFlags & Flag13c & _
                    "IISPqcvt74KctE5gc8W6854BwkiWJimeapmua+ueEFMAADs=" & _
                    DimFlag
                ' Sweden and Denmark share the same tail and differ only in the middle segment.
                Case HtmlCountry.Sweden : Return _
                    "<IMG src=""" & BaseFlags & Flag13d & _
                    "K4QfcXvCkN5yLEpDl70ZqQsIyUiWpGim57NJndE+L/RxbO3eYCj0/g/8FQAAOw==" & _
                    DimFlag
                Case HtmlCountry.Denmark : Return _
                    "<IMG src=""" & BaseFlags & Flag13b & _
                    "K4QfcXvCkN5yLEpDl70ZqQsIyUiWpGim57NJndE+L/RxbO3eYCj0/g/8FQAAOw==" & _
                    DimFlag
                Case HtmlCountry.Czech : Return _
                    "<IMG src=""" & BaseFlags & Flag13a & _
                    "KRSOqTfiC5l7UbVpKro4V95pYBeUpjlO5xqkAruOMMvNcGPPw873vl8AADs=" & _
                    DimFlag
                Case HtmlCountry.China : Return _
                    "<IMG src=""" & BaseFlags & _
                    "lhEwANABAAACH5BAEAAAMALAAAAAATAA0Ah/8AAAAAAP//AP///wAA" & _
                    New String("A"c, 1004) & _
                    "AAg6AAEIHEiw4MAAAgUYXCgQoYCHABQyPBix4kSCCAlKvJjxosGOHjGG/DiyIMiS" & _
                    "J0emDBmgpcuXMGEGBAA7" & _
                    DimFlag
                ' Unlisted values fall through to the empty-string return.
                Case Else
            End Select
        Catch ex As Exception : ExceptionMessage(ex, "")
        End Try
        ' Also reached after a caught exception, so callers get an empty string there too.
        Return String.Empty
    End Function
End Module
