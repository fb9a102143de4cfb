Partial Module BigEditX
    ''' <summary>
    ''' Bits of frmBigEdit.OptionMask (the OptionMask of the BigEdit routines). BigEditFile clears
    ''' READ_ONLY (2), and a modal BigEditFile asks for SHOW_ALL_BUTTONS (8).
    ''' </summary>
    Public Enum EnumBigEditOptionMask As Short
        SAVE_AS = &H1S                          'Save As menu and button
        READ_ONLY = &H2S                        'text cannot be changed; no save, open, restore or clear
        TRIM = &H4S                             'leading and trailing blanks are removed from the result
        SHOW_ALL_BUTTONS = &H8S                 'OK and Cancel buttons
        SHOW_LINE_NUMBERS = &H10S
        FORCE_FIXED_WIDTH_FONT = &H20S          'Courier New where the saved font is proportional
        SHOW_N_LINE = &H40S                     'number of lines
        SHOW_OPEN_MENU = &H80S                  'Open menu and button
        MAXIMIZE = &H100S
        FONT_BIG = &H200S                       'default font size 10
        FONT_SMALL = &H400S                     'default font size 9
        NO_ROW_COL_VIEW = &H800S                'no status bar with row and column
        SHOW_EXEC_SQL = &H1000S                 'OK button reads "Execute SQL"
        EDIT_DESPITE_3X_VERSION_V01332 = &H2000S 'Escape and Ctrl+Q do not close the form
        REMEMBRANCE_BOX = &H4000S               'size and place are kept in the registry
    End Enum
End Module
