Friend Enum ZoomMode
    ''' <summary>
    ''' ActualSize is 0 and so is the default. The rest number 1 to 4 in order.
    ''' </summary>
    ActualSize = 0
    FullPage
    PageWidth
    TwoPages
    Custom
End Enum
