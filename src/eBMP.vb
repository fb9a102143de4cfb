''' <summary>
''' Indexes into the master image list (MainX.MasterImageList) of the toolbar pictures named in
''' code; the same pictures other toolbars use by number for the same actions.
''' </summary>
Public Enum eBMP
    iTbEditItem = 8                 'edit item
    iTbFileCreate = 19              'file
    iTbLyrics = 39
    iTbToday = 58
    iTbCalendar = 139               'date
    iTbCueSheet = 38
    iTbBigViewer = 124              'view
    iTbCueSheetNew = 70             'new
    iTbErase = 98                   'clear, remove
    iTbCueSheetRemove3 = 32         'set to <none>
    iTbLyricsRemove3 = 32
    iTbLyrics2 = 155                'lyrics database
    iTbMarkerDelete = 56            'delete
    iTbReset = 190                  'reset counts
End Enum
