Partial Friend Class frmSnapViewRec

    ''' <summary>
    ''' The ways MeChangeRec moves to another record. The menus pass 1 (previous), 2 (next),
    ''' 3 (first), 4 (last sorted), 5 (last) and 128 (find by record number) as plain numbers.
    ''' </summary>
    Private Enum MenuEnum
        PREV_REC = 1
        NEXT_REC = 2
        FIRST_REC = 3
        LAST_SORTED_REC = 4
        LAST_REC = 5
        PREV_DISP_REC = 6
        PREV_DIFFERENT_FIRST_HANDLE = 7
        NEXT_DIFFERENT_FIRST_HANDLE = 8
        PREV_DIFFERENT_SECOND_HANDLE = 9
        NEXT_DIFFERENT_SECOND_HANDLE = 10
        MIRROR_REC = 11
        FIND_BY_RECORD_NUMBER = 128
    End Enum

End Class
