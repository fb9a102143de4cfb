Module Enums
    ' User ids with special rights (see UserRoutinesData and USERROUTX.UserIsAdmin).
    Public Const CSDS_USERID_ADMIN As Short = UserRoutinesData.USERID_NORLENIA
    Public Const CSDS_USERID_NONEOFTHEABOVE As Short = UserRoutinesData.USERID_NONE_OF_THE_ABOVE

    ' Pictures of the master image list (MainX.MasterImageList) for buttons and toolbars.
    Public Enum IconEnum
        Edit = 8
        Print = 20
        Delete = 56
        NewNote = 70
        GridCustomize = 87
        Cancel = 127
    End Enum

    ' Caption icons (master image list) of the small table windows.
    Public Enum IconSmallEnum
        IconSmallGroup = 139
        IconSmallLocation = 183
    End Enum

    Public Class XtraGridX
        ' OptionMask bits of the grid selection windows.
        Public Enum OMC As Short
            NO_DOUBLE_CLICK_OK = &H1S
        End Enum
    End Class
End Module
