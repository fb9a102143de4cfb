''' <summary>
''' Indexes into the master image list (MainX.MasterImageList) of common toolbar pictures; the
''' same numbers other toolbars use for the same actions.
''' </summary>
Public Enum CsdsResourceId
    IDI_ValsavanMain = 23           'the program's icon
    IDB_CtrlQ = 117                 'close
    IDB_FORM = 2                    'find a record
    IDB_SAVEAS = 17
    IDB_PRINT = 20
    IDB_NAV_FIRST = 25
    IDB_NAV_PREVIOUS = 26
    IDB_NAV_NEXT = 27
    IDB_NAV_LAST = 28
End Enum
