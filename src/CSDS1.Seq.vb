Partial Module CSDS1

    ''' <summary>
    ''' SeqDatabaseList.FillComboBox option masks: Existing_DB lists every existing sequence
    ''' database with its description (bit 1).
    ''' </summary>
    Public Enum EnumDbName As Short
        Existing_DB = 1
    End Enum

    ''' <summary>
    ''' BlueOrBlackInitAll option masks: BLUE shows checked boxes and buttons in the selected (blue)
    ''' colour and bold (bit 1).
    ''' </summary>
    Public Enum EnumBlueOrBlack As Short
        BLUE = 1
    End Enum

End Module
