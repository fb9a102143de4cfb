''' <summary>
''' Options of clsMusicDatabase.ScanBegin and RecordsetRead.
''' </summary>
Friend NotInheritable Class MusicRec

    <Flags()> Public Enum OMASK As Short
        ''' <summary>
        ''' Only the fields the music lists show (id, title, label and number, flags, rating,
        ''' length) are read.
        ''' </summary>
        EXCLUDE_VIEWONLY_FIELDS = 1
        ''' <summary>
        ''' The markers are not read.
        ''' </summary>
        EXCLUDE_MARKERS = 4
    End Enum

End Class
