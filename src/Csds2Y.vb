''' <summary>
''' Further pictures of the master image list (MainX.MasterImageList) for 16x16 buttons.
''' </summary>
Module Csds2Y
    Public Enum IconFileIndex16X16
        QuestionMarkRed = 232
    End Enum
End Module
