Partial Class frmMusicQuickNew
    ' Pictures of this window: the form icon and the reset button come from the master image
    ' list (MainX.MasterImageList), the field images from MainX.GifImageList.
    Private Enum ImageNumber
        MENU_BLUE = 5
        LINED_PAPER_ICON = 8
        ARROW_REVERSE_SPIN_PAGE_VIEW_RED = 34
        MENU_RED_STAR = 41
    End Enum
End Class
