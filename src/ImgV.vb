''' <summary>Indexes of the navigation arrows in MainX.MasterImageList (first, previous, next, last).</summary>
Public Enum ImgV As Integer
    Arrow_Left_Top = 25
    Arrow_Left = 26
    Arrow_Right = 27
    Arrow_Right_Top = 28
End Enum
