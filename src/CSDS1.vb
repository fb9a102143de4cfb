Partial Module CSDS1
    ''' <summary>
    ''' Name used to look up this program in the version table. It differs from PROGRAM_NAME, so the
    ''' two cannot be swapped.
    ''' </summary>
    Public Const PROGRAM_NAME_FOR_VERSION_TABLE As String = "CSDS"
    Public Const PROGRAM_NAME As String = "Csds2"
    Public CsdsInitIpFlag As Boolean = False
    Public CsdsExitIpFlag As Boolean = False
    Public CsdsVersionChangedFlag As Boolean = False

    Public MainAbortProgramFlag As Boolean = False
    Public CsdsAbortIpFlag As Boolean = False
    Public MainProcessAbortFlag As Boolean = False
    Public MainProcessAbortQuestion As String = String.Empty
    Public WinampDebugFlag As Boolean = False
    Public PortableDriveLetter As String = String.Empty
    Public MainWindowBackgroundPathname As String = String.Empty
    Public SnapDatabasePathname As String = String.Empty

    ''' <summary>
    ''' Folder paths start as String.Empty rather than Nothing, so string operations on them work
    ''' before they are assigned.
    ''' </summary>
    Public MdbFolder As String = String.Empty
    Public AbbrevFolder As String = String.Empty
    Public CallerlabFolder As String = String.Empty
    Public DanceFolder As String = String.Empty
    Public GetoutFolder As String = String.Empty
    Public LabelsFolder As String = String.Empty
    Public ParseFolder As String = String.Empty
    Public PermuteFolder As String = String.Empty
    Public PictureFolder As String = String.Empty
    Public SeqFolder As String = String.Empty
    Public SnapshotFolder As String = String.Empty
    Public HtmlTempFolder As String = String.Empty
    Public OutputFolder As String = String.Empty
    Public TempFolder As String = String.Empty
    Public Mp3Folder As String = String.Empty
    Public CueSheetFolder As String = String.Empty
    Public LyricsFolder As String = String.Empty
    Public DocumentFolder As String = String.Empty

    ''' <summary>
    ''' These four have no initializer. The string starts as Nothing and the integers start at 0
    ''' until assigned.
    ''' </summary>
    Public DateFormatGrid As String
    Public CheckForUpdatesIndicator As Integer
    Public SettingsPrinterPenWidth As Integer
    Public MusicSemaphoreNoPeriodic As Integer

    Public DbPassword As String = "YOUR_DB_PASSWORD"

    Public Const CSDS_HELP_DATABASE_PROGRAM_ID As Integer = 1

    Public Const CSDS_MP_API_NAME As String = "CsdsMusicPlayerApi"
    Public Const SPECIAL_EVENTS_API_NAME As String = "CsdsSpecialEventsApi"
    Public Const MUSIC_EDITDB_API_NAME As String = "CsdsMusicEditDbApi"
    Public Const PLAY_ITEM_API_NAME As String = "CsdsPlayItemApi"
    Public Const CSDS_WINDOWS_MEDIA_APP_NAME As String = "CsdsWMP"

    ''' <summary>
    ''' Files are recognised as temporary by this prefix. Changing it means files written with the
    ''' old prefix no longer match.
    ''' </summary>
    Public Const TEMP_FILE_PREFIX As String = "_temp_"

    ''' <summary>
    ''' Fonts are requested by family name, so these strings must match installed font names
    ''' exactly.
    ''' </summary>
    Public Const FONT_NAME_SANS_SERIF As String = "Microsoft Sans Serif"
    Public Const FONT_NAME_COURIER_NEW As String = "Courier New"

    ''' <summary>
    ''' Value names stored in the registry. Renaming one means a previously saved value is no longer
    ''' found under the new name.
    ''' </summary>
    Public Const REG_OUTPUT_FOLDER As String = "OutputFolder"
    Public Const REG_TEMP_FOLDER As String = "TempFolder"
    Public Const REG_MP3_FOLDER As String = "Mp3Folder"
    Public Const REG_CUE_SHEET_FOLDER As String = "CueSheetFolder"
    Public Const REG_LYRICS_FOLDER As String = "LyricsFolder"
    Public Const REG_DOCUMENT_FOLDER As String = "DocumentFolder"
    Public Const REG_LYRICS_NEED_SYNCH As String = "LyricsNeedSynch"

    ''' <summary>
    ''' Registry value names for the fields of SdFormationStruct and the popup flag. Renaming one
    ''' has the same effect as above.
    ''' </summary>
    Public Const REG_SD_FORMATION_FONT_NAME As String = "SdFontName"
    Public Const REG_SD_FORMATION_FONT_SIZE As String = "SdFontSize"
    Public Const REG_SD_FORMATION_FONT_BOLD_FLAG As String = "SdFontBoldFlag"
    Public Const REG_SD_FORMATION_FONT_ITALIC_FLAG As String = "SdFontItalicFlag"
    Public Const REG_SD_FORMATION_USE_COLOR_FLAG As String = "SdFormationUseColorFlag"
    Public Const REG_SD_RENDER_FORMATIONS_FLAG As String = "SdRenderFormationsFlag"
    Public Const REG_SD_IGNORE_PARSE_ERRORS_FLAG As String = "SdIgnoreParseErrorsFlag"
    Public Const REG_MUSIC_RECORDER_POPUP_ON_MUSIC_PLAYER_STOP As String = "PopupOnMusicPlayerStopFlag"

    ''' <summary>
    ''' Most of these end in .UPG, but List, SquareCue and Lyrics are .mdb files. A match on the
    ''' .UPG extension alone misses those three.
    ''' </summary>
    Public Const UPGRADE_FILENAME_PARTS As String = "PARTS.UPG"
    Public Const UPGRADE_FILENAME_SNAPSHOT As String = "SQPROOF.UPG"
    Public Const UPGRADE_FILENAME_ABBREVIATION As String = "ABBREV1.UPG"
    Public Const UPGRADE_FILENAME_PARSE As String = "SQPARSE.UPG"
    Public Const UPGRADE_FILENAME_GETOUT As String = "GETOUT.UPG"
    Public Const UPGRADE_FILENAME_GETIN As String = "GETIN.UPG"
    Public Const UPGRADE_FILENAME_LIST As String = "List.mdb"
    Public Const UPGRADE_FILENAME_CONTRA_CALLS As String = "CONTRA.UPG"
    Public Const UPGRADE_FILENAME_ELLAVAN_CHEST As String = "ELLAVAN_CHEST.UPG"
    Public Const UPGRADE_FILENAME_WEB_CHOREO As String = "WEB_CHOREO.UPG"
    Public Const UPGRADE_FILENAME_DEFINITION As String = "DEFINITION.UPG"
    Public Const UPGRADE_FILENAME_ROUND_CUE As String = "ROUND_CUE.UPG"
    Public Const UPGRADE_FILENAME_SQUARE_CUE As String = "SquareCue.mdb"
    Public Const UPGRADE_FILENAME_LYRICS As String = "Lyrics.mdb"

    Public Const PREVIEW_ICON_SIZE As Integer = 26

End Module
