Module FaqDatabaseX
    ' The FAQ database (MdbFolder\faq.mdb), opened at start-up and closed by CsdsTerm.
    Public FaqDatabase As clsFaqDatabase
End Module
