Partial Module CSDS1
    Public SoundFolder As String = String.Empty

    ''' <summary>
    ''' Help topic ids are not in numeric order. HELP_SNAPSHOT_FLAGS_LOWER shares 65 with
    ''' HELP_SNAPSHOT_FLAGS, so check new ids against all values, not neighbours.
    ''' </summary>
    Public Const HELP_LYRICS As Integer = 1
    Public Const HELP_CUE_SHEET As Integer = 56
    Public Const HELP_HINTS As Integer = 58
    Public Const HELP_DATE_EDIT_TAB_SEQ As Integer = 63
    Public Const HELP_SNAP_EDITREC As Integer = 67
    Public Const HELP_SNAP_GENGO As Integer = 71
    Public Const HELP_SEQ_SELECT_PRIOR As Integer = 72
    Public Const HELP_MUSIC_GENRE_FLAGS As Integer = 70
    Public Const HELP_SEQ_TEXT As Integer = 64
    Public Const HELP_ROUND_CUESHEET_DATABASE As Integer = 69
    Public Const HELP_DEFINITION_DATABASE As Integer = 68
    Public Const HELP_SNAPSHOT_FLAGS As Integer = 65
    Public Const HELP_SIX_COUPLE_SEQ_HEX As Integer = 61
    Public Const HELP_FASR As Integer = 60
    Public Const HELP_MUSIC_LABEL_DATABASE As Integer = 59
    Public Const HELP_SIX_COUPLE_SEQ_RECTANGLE As Integer = 62
    Public Const HELP_MUSIC_QUEUE As Integer = 74
    Public Const HELP_MUSIC_SPECIAL_EVENTS As Integer = 73
    Public Const HELP_LABEL_PRIVATE_FIELDS As Integer = 75
    Public Const HELP_SPECIAL_STARS As Integer = 76
    Public Const HELP_SIGHT_CALL As Integer = 77
    Public Const HELP_PORTABLE_DRIVE As Integer = 79
    Public Const HELP_PROGRESSIVE_SQUARES As Integer = 87
    Public Const HELP_MUSIC_HISTORY As Integer = 95
    Public Const HELP_MUSIC_QUICKLIST As Integer = 96
    Public Const HELP_MUSIC_LOAD As Integer = 97
    Public Const HELP_SEQ_EDIT_GRAPHICS As Integer = 377
    Public Const HELP_SEQ_EDIT_TEXT As Integer = 1001
    Public Const HELP_CALL_FROM_SCREEN As Integer = 435
    Public Const HELP_MUSIC_PLAYER As Integer = 453
    Public Const HELP_HOW_TO_CREATE_DANCE As Integer = 475
    Public Const HELP_HOW_TO_MOVE_CALLS As Integer = 487
    Public Const HELP_SEQUENCE_PRINT_LIST As Integer = 451
    Public Const HELP_ABBREVIATION_DATABASE_EDIT As Integer = 295
    Public Const HELP_SNAPSHOT_FLAGS_LOWER As Integer = 65
    Public Const HELP_EXPLODING_SQUARES As Integer = 718
    Public Const HELP_SEQ_VIEW As Integer = 1003
    Public Const HELP_MUSIC_DATABASE_EDIT As Integer = 602

    Public Const MAX_X_RANGE As Short = 15
    Public Const MAX_Y_RANGE As Short = 15

    ''' <summary>
    ''' Layout figures for drawing dancers on a grid. The Half fields pair with the sizes of the
    ''' same name; for example, a small size of 24 pairs with a half of 12.
    ''' </summary>
    Public Structure DisplayRecord
        Dim NormalDisplayFlag As Boolean ' Not mapped
        Dim SmallDancerSize, LargeDancerSize As Integer
        Dim HalfSmallDancerSize, HalfLargeDancerSize As Integer
        Dim XHalf As Integer ' Half X Screen Size
        Dim YHalf As Integer ' Half Y Screen Size
        Dim XCen As Integer ' Center X Screen Spot
        Dim YCen As Integer ' Center Y Screen Spot
        Dim XGridSpot As Integer ' Each X square needs this many spots (GridX is distance between people)
        Dim YGridSpot As Integer ' Each Y square needs this many spots (GridY is distance between people)
        Dim XCenOff As Integer ' Center X Grid Offset
        Dim YCenOff As Integer ' Center Y Grid Offset
        Dim XRange As Integer ' X Square Range this grid
        Dim YRange As Integer ' Y Square Range this grid
        Dim MinXRangeSpotCen As Integer 'This is where we would draw the left square
        Dim MaxXRangeSpotCen As Integer 'This is where we would draw the right square
        Dim MinYRangeSpotCen As Integer 'This is where we would draw the top square
        Dim MaxYRangeSpotCen As Integer 'This is where we would draw the bottom square
        Dim LittleXGridSpot As Integer ' Each X square needs this many spots
        Dim LittleYGridSpot As Integer ' Each Y square needs this many spots
        Dim LittleXHalf As Integer ' (Littlie) Half X Screen Size
        Dim LittleYHalf As Integer ' (Littlie) Half Y Screen Size
        Dim DisplayGridFlag As Boolean
    End Structure
    ''' <summary>
    ''' GlobSmallDancerSize and GlobLargeDancerSize start at 0, not at these defaults, until
    ''' assigned.
    ''' </summary>
    Public Const DEFAULT_DANCER_SIZE_SMALL As Integer = 24
    Public Const DEFAULT_DANCER_SIZE_LARGE As Integer = 32
    Public GlobSmallDancerSize As Integer
    Public GlobLargeDancerSize As Integer

    ''' <summary>
    ''' 0 is the main frame, which is also the value a new SeqFindType.SearchRegion starts with.
    ''' </summary>
    Public Const DV_SEARCH_MAIN_FRAME As Integer = 0
    Public Const DV_SEARCH_ALL_FRAMES As Integer = 1
    Public Const DV_SEARCH_USED_FRAME As Integer = 2
    Public Const DV_SEARCH_HELD_FRAME As Integer = 3

    ''' <summary>
    ''' Codes run 1 to SOUNDTYPE_MAX_INDEX with no gaps. Adding a type means raising
    ''' SOUNDTYPE_MAX_INDEX as well.
    ''' </summary>
    Public Const SOUND_MP3 As Short = 1
    Public Const SOUND_WAV As Short = 2
    Public Const SOUND_AVI As Short = 3
    Public Const SOUND_AIF As Short = 4
    Public Const SOUND_AU As Short = 5
    Public Const SOUND_MID As Short = 6
    Public Const SOUND_OGG As Short = 7
    Public Const SOUND_CDA As Short = 8
    Public Const SOUND_WMA As Short = 9
    Public Const SOUND_M4A As Short = 10

    Public Const SOUNDTYPE_MAX_INDEX As Short = 10
    ''' <summary>
    ''' Starts at 0, which is outside the 1..SOUNDTYPE_MAX_INDEX range, until a type is assigned.
    ''' </summary>
    Public SoundType As Integer '1..SOUNDTYPE_MAX_INDEX

    Public Structure ExecCallStruct
        Dim ResetActivesFlag As Boolean
        Dim TryCenter4Flag As Boolean
        Dim CheckForIllegalCallFlag As Boolean
        Dim CheckForGratuitousConceptFlag As Boolean
        Dim HexPreferBoxesFlag As Boolean ' In a proposal, display box data for 6 couple boxes instead of a normal triangle
    End Structure
    ''' <summary>
    ''' New only zeroes the fields, so every flag here starts False.
    ''' </summary>
    Public ExecCall As ExecCallStruct = New ExecCallStruct

    Public BcGratuitousStr As String
    ''' <summary>
    ''' Boy and girl are 0 and 1, while phantom and dot are negative. A test of value &gt;= 0
    ''' separates boy and girl from the other two.
    ''' </summary>
    Public Const SEX_BOY As Short = 0
    Public Const SEX_GIRL As Short = 1
    Public Const SEX_PHANTOM As Short = -1
    Public Const SEX_DOT As Short = -2

    Public BatchCheckForGratuitousFlag As Boolean = False

    Public FacingUsePopUpFlag As Boolean
    Public GetoutLastUsedRecIndex4 As Integer ' Last abbrevRec.Index that we looked at in GetoutGen Mod

    Public Structure SdFormationStruct
        Dim FontName As String
        Dim FontSize As Single
        Dim FontBoldFlag As Boolean
        Dim FontItalicFlag As Boolean
        Dim UseColorFlag As Boolean
        Dim RenderFormationsFlag As Boolean
        Dim IgnoreParseErrorsFlag As Boolean
    End Structure
    ''' <summary>
    ''' New leaves FontName as Nothing and FontSize at 0. Both need values before a Font is built
    ''' from them.
    ''' </summary>
    Public SdFormation As SdFormationStruct = New SdFormationStruct '' Settings from SeqEdit Set Formation Font

    Public StartupDebugFlag As Boolean
    Public CueSheetsUseRtfFlag As Boolean
    Public CueSheetsRtfTwoColumnsFlag As Boolean
    Public CueSheetsDoNotShowIfPatterFlag As Boolean
    Public RtfInsertUseClipboardFlag As Boolean

    ''' <summary>
    ''' As a structure field with no initializer, this starts as Color.Empty until assigned.
    ''' </summary>
    Public ColorPlaylistMode As System.Drawing.Color

    Public MusicQuickPlaylistActiveFlag As Boolean = False
    Public MusicQueuePlaylistActiveFlag As Boolean = False
    Public MusicRecorderPopupOnMusicPlayerStopFlag As Boolean = False

    Public RunFromPortableDriveFlag As Boolean
    Public StartTipTimerUponPlayFlag As Boolean '' True if a Tip has been displayed since the last time a dance was loaded and played.

    ''' <summary>
    ''' New leaves every flag False and every number 0, including NSecDelayValue, NSecBeforeValue
    ''' and HistoryMilliseconds.
    ''' </summary>
    Public Structure MusicSettingsStruct
        Dim DisplayOnMainFlag As Boolean
        Dim MuteOffFlag As Boolean
        Dim MuteOnFlag As Boolean
        Dim MaxVolumeFlag As Boolean
        Dim NormalizeBalanceFlag As Boolean
        Dim PromptIfInQuickListFlag As Boolean
        Dim ConfirmIfAlreadyPlayingFlag As Boolean
        Dim DelayAndPlayFlag As Boolean
        Dim NSecDelayValue As Integer
        Dim NSecBeforeValue As Integer
        Dim HideMixerErrorsFlag As Boolean
        Dim MaximizeCueSheetFlag As Boolean
        Dim NotifyAddToQuickListFlag As Boolean
        Dim NotifyAddToMusicQueueFlag As Boolean
        Dim DoNotSaveTempoChangesFlag As Boolean
        Dim ShowSingerBarIfPatterFlag As Boolean
        Dim DefaultLoopUseAlwaysFlag As Boolean
        Dim DefaultLoopUseNeverFlag As Boolean
        Dim UseGenreProseNamesFlag As Boolean
        Dim RatingNumericOnlyFlag As Boolean
        Dim ShowPlayerInTaskbarFlag As Boolean
        Dim WinampOpenNewWayFlag As Boolean
        Dim HistoryMoreThanNSecFlag As Boolean
        Dim HistoryDoNotAddIfPlaylistFlag As Boolean
        Dim ShowSpecialEventsFlag As Boolean
        Dim ShowRpmFlag As Boolean
        Dim HistoryMilliseconds As Integer
    End Structure
    Public MusicSettings As MusicSettingsStruct = New MusicSettingsStruct

    ''' <summary>
    ''' Values rise from NOT_LOADED through STOPPED, PAUSED, PLAYING and FADING. Code that compares
    ''' states with &lt; or &gt; relies on this order, so a new state must fit into it.
    ''' </summary>
    Public Enum EnumMusicPlayerState
        UNDEFINED = 0
        NOT_LOADED = 5
        LOADING = 6
        NO_FILE = 7
        STOPPED = 10
        PAUSED = 20
        PLAYING = 30
        FADING = 40
    End Enum
    ''' <summary>
    ''' Starts at UNDEFINED (0) until first set.
    ''' </summary>
    Public MusicPlayerState As EnumMusicPlayerState

    Public MusicEditDbMusicRec As DatabaseCsdsX.MusicRecord ' If MusicEditDatabaseIsActiveFlag
    Public MusicToLoadRec As DatabaseCsdsX.MusicRecord

    Public MusicEditDatabaseIsActiveFlag As Boolean = False
    Public MusicEditDatabaseLoadIpFlag As Boolean = False ' True while loading (to prevent recursion)
    Public DvDanceName As String = String.Empty
    Public DefaultDanceName As String = String.Empty
    Public DefaultLevelStr As String = String.Empty
    Public DefaultSeqDatabaseName As String = String.Empty
    Public DefaultSqdbDatabaseName As String = String.Empty
    Public SeqDatabaseListReadFtt As Boolean = False

End Module
