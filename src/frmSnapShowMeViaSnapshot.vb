''' <summary>
''' "Show me via snapshot" from the specialty squares: the snapshot show-me form (frmSnapShowMe3)
''' with the two values that caller also passes, the call before and the sequence database.
''' </summary>
Friend Class frmSnapShowMeViaSnapshot
    Inherits frmSnapShowMe3

    Public PreviousCallName As String = ""
    Public SeqDbName As String = ""

End Class
