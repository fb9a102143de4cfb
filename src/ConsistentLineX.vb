''' <summary>
''' Makes a line of calls consistent as the preferences ask (consistent formatting: single
''' spaces; consistent capitalization: words spelt as in the call list), at every level.
''' </summary>
Module ConsistentLineX

    Public Sub ConsistentLine(ByRef Line As String)
        Csds2X.AbbreviationDatabase.CapFormatLine(Line, -1, 2)
    End Sub

End Module
