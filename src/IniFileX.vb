''' <summary>
''' Holds the stored names of the user's preferences and the routines that load them at startup and
''' save some of them. Each key string is the name the value is stored under, so changing one loses
''' the saved value and the read falls back to its default.
''' </summary>
Module IniFileX

    Public Const REG_DATE_FORMAT_GRID = "DateFormatGrid"
    Public Const REG_DATE_GRID_MASK = "DateGridMask"
    Public Const REG_CHECK_FOR_UPDATES As String = "CheckForUpdates"
    Public Const REG_WINAMP_PATHNAME As String = "WinampPathname"
    Public Const REG_MAIN_WINDOW_BACKGROUND As String = "MainWindowBackground"

    Public Const REG_COLOR_PLAYLIST_MODE = "ColorPlaylistMode"
    ''' <summary>
    ''' A Color structure cannot be a VB Const, so this default is a public field. Other code can
    ''' reassign it, which changes the fallback used when the key is absent.
    ''' </summary>
    Public DEFAULT_COLOR_PLAYLIST_MODE As Color = Color.PeachPuff

    Public Const REG_COLOR_HTML_LIST_BACK = "ColorHtmlListBack"

    Public Const REG_CONSISTENT_CAPITALIZATION_FLAG As String = "ConsistentCapitalizationFlag"
    Public Const REG_CONSISTENT_FORMAT_FLAG As String = "ConsistentFormatFlag"

    Public Const REG_EXEC_CALL_RESET_ACTIVES_FLAG As String = "ExecCallResetActivesFlag"
    Public Const REG_EXEC_TRY_CENTER4_FLAG As String = "ExecCallTryCenter4Flag"
    Public Const REG_EXEC_CALL_CHECK_FOR_ILLEGAL_CALL_FLAG As String = "ExecCallCheckForIllegalCallFlag"
    Public Const REG_EXEC_CALL_CHECK_FOR_GRATUITOUS_CONCEPT_FLAG As String = "ExecCallCheckForGratuitousConceptFlag"
    Public Const REG_EXEC_CALL_HEX_PREFER_BOXES_FLAG As String = "ExecCallHexPreferBoxes"


    Public Const REG_FACING_USE_POP_UP_FLAG As String = "FacingUsePopUpFlag"
    Public Const REG_PROMPT_FOR_EXIT_PROGRAM_FLAG As String = "PromptForExitProgramFlag"
    Public Const REG_CUE_SHEETS_USE_RTF_FLAG As String = "CueSheetsUseRtfFlag"
    Public Const REG_CUE_SHEETS_RTF_TWO_COLUMNS_FLAG As String = "CueSheetsRtfTwoColumnsFlag"
    Public Const REG_CUE_SHEETS_DO_NOT_SHOW_IF_PATTER_FLAG As String = "CueSheetsRtfDoNotShowIfPatterFlag"
    Public Const REG_RTF_INSERT_USE_CLIPBOARD As String = "RtfInsertUseClipboardFlag"
    Public Const REG_SEQ_ADD_TO_DANCE_CONFIRM_FLAG As String = "SeqAddToDanceConfirmFlag"
    Public Const REG_SEQ_DISPLAY_DIFFICULTY_MEDIUM_FLAG As String = "SeqDisplayDifficultyMediumFlag"
    Public Const REG_SEQ_EDIT_GRAPHICS_CONFIRM_CLEAR_FLAG As String = "SeqEditGraphicsConfirmClearFlag"
    Public Const REG_SEQ_EDIT_GRAPHICS_CONFIRM_REMOVE_FROM_LIST_FLAG As String = "SeqEditGraphicsConfirmRemoveFromListFlag"

    Public Const REG_GLOB_SMALL_DANCER_SIZE As String = "GlobSmallDancerSize"
    Public Const REG_GLOB_LARGE_DANCER_SIZE As String = "GlobLargeDancerSize"

    Public Const REG_MUSIC_MAIN_FLAG As String = "MusicMainFlag"
    Public Const REG_MUSIC_MUTE_OFF_FLAG As String = "MusicMuteOffFlag"
    Public Const REG_MUSIC_MUTE_ON_FLAG As String = "MusicMuteOnFlag"
    Public Const REG_MUSIC_MAX_VOLUME_FLAG As String = "MusicMaxVolumeFlag"
    Public Const REG_MUSIC_NORMALIZE_BALANCE_FLAG As String = "MusicNormalizeBalanceFlag"
    Public Const REG_MUSIC_PROMPT_IF_IN_QUICKLIST_FLAG As String = "MusicPromptIfInQuickListFlag"
    Public Const REG_MUSIC_CONFIRM_IF_ALREADY_PLAYING_FLAG As String = "MusicConfirmIfAlreadyPlayingFlag"
    Public Const REG_MUSIC_DELAY_AND_PLAY_FLAG As String = "MusicDelayAndPlayFlag"
    Public Const REG_MUSIC_NSEC_DELAY_VALUE As String = "MusicNSecDelayValue"
    Public Const REG_MUSIC_NSEC_BEFORE_VALUE As String = "MusicNSecBeforeValue"
    Public Const REG_MUSIC_HIDE_MIXER_ERRORS_FLAG As String = "MusicHideMixerErrorsFlag"
    Public Const REG_MUSIC_MAXIMIZE_CUESHEET_FLAG As String = "MusicMaximizeCueSheetFlag"
    Public Const REG_MUSIC_NOTIFY_ADD_TO_QUICKLIST_FLAG As String = "MusicNotifyAddToQuickListFlag"
    Public Const REG_MUSIC_NOTIFY_ADD_TO_MUSIC_QUEUE_FLAG As String = "MusicNotifyAddToMusicQueueFlag"
    Public Const REG_MUSIC_DO_NOT_SAVE_TEMPO_CHANGES_FLAG As String = "MusicDoNotSaveTempoChangesFlag"
    Public Const REG_MUSIC_SHOW_SINGER_BAR_IF_PATTER_FLAG As String = "MusicShowSingerBarIfPatterFlag"
    Public Const REG_MUSIC_DEFAULT_LOOP_USE_ALWAYS_FLAG As String = "MusicDefaultLoopUseAlwaysFlag"
    Public Const REG_MUSIC_DEFAULT_LOOP_USE_NEVER_FLAG As String = "MusicDefaultLoopUseNeverFlag"
    Public Const REG_MUSIC_USE_GENRE_PROSE_NAMES_FLAG As String = "MusicUseGenreProseNamesFlag"
    Public Const REG_MUSIC_RATING_NUMERIC_ONLY_FLAG As String = "MusicRatingNumericOnlyFlag"
    Public Const REG_MUSIC_SHOW_PLAYER_IN_TASKBAR_FLAG As String = "MusicShowPlayerInTaskbarFlag"
    Public Const REG_MUSIC_WINAMP_NEW_WAY_FLAG As String = "WinampOpenNewWayFlag"

    ''' <summary>
    ''' The constant's name does not match its key string. The string is what is stored, so the
    ''' constant can be renamed but the string must stay as it is.
    ''' </summary>
    Public Const REG_MUSIC_HISTORY_MORE_THAN_30SEC_FLAG As String = "MusicHistoryMoreThanNSecFlag"
    Public Const REG_MUSIC_HISTORY_DO_NOT_ADD_IF_PLAYLIST_FLAG As String = "MusicHistoryDoNotAddIfPlaylistFlag"
    Public Const REG_MUSIC_SHOW_SPECIAL_EVENTS_FLAG As String = "MusicShowSpecialEventsFlag"
    Public Const REG_MUSIC_SHOW_RPM_FLAG As String = "MusicShowRpmFlag"
    Public Const REG_START_TIP_TIMER_UPON_PLAY_FLAG As String = "StartTipTimerUponPlayFlag"


    Public Const REG_MUSIC_HISTORY_MILLISECONDS As String = "MusicHistoryMilliseconds"

    Public Const REG_SETTINGS_PRINTER_PEN_WIDTH As String = "SettingsPrinterPenWidth"

    Public Const REG_COLOR_PLAYING As String = "MusicColorForePlay"
    Public Const REG_COLOR_FADING As String = "MusicColorForeFade"
    Public Const REG_COLOR_PAUSED As String = "MusicColorForePause"
    Public Const REG_COLOR_STOPPED As String = "MusicColorForeStop"
    Public Const REG_BACKCOLOR_PLAYING As String = "MusicColorBackPlay"
    Public Const REG_BACKCOLOR_FADING As String = "MusicColorBackFade"
    Public Const REG_BACKCOLOR_PAUSED As String = "MusicColorBackPause"
    Public Const REG_BACKCOLOR_STOPPED As String = "MusicColorBackStop"


    Public Const REG_DEFAULT_DANCE_NAME As String = "DefaultDanceName"
    Private Const REG_DEFAULT_LEVEL_STR As String = "DefaultLevelStr"
    Private Const REG_DEFAULT_SEQ_DBNAME As String = "DefaultSeqDatabaseName"
    Private Const REG_DEFAULT_SQDB_DBNAME As String = "DefaultSqdbDatabaseName"

    Private Const REG_SOUND_FOLDER As String = "SoundFolder"
    Private Const REG_SOUND_TYPE As String = "SoundType"

    Private Const REG_CURRENT_USER_ID As String = "CurrentUserId"

    ''' <summary>
    ''' Loads every preference, passing each reader a default for the case where nothing is stored.
    ''' One Try covers the whole list. If any read throws, the reads after it are skipped and those
    ''' settings keep their previous values.
    ''' </summary>
    Public Sub CsdsRegistryRead()
        Dim i As Short

        Try
            ' .NET custom format string: month/day/four-digit year.
            CSDS1.DateFormatGrid = RegistryReadString(REG_DATE_FORMAT_GRID, "MM/dd/yyyy")
            DateGridMask = RegistryReadInt16WithRange(REG_DATE_GRID_MASK, 1, 7, 3)
            CheckForUpdatesIndicator = RegistryReadInt32(REG_CHECK_FOR_UPDATES, -2)

            WinAMP_Control.WinampPathname = RegistryReadString(REG_WINAMP_PATHNAME, Winamp_DefaultPathname())

            CSDS1.MainWindowBackgroundPathname = RegistryReadString(REG_MAIN_WINDOW_BACKGROUND, "")
            CSDS1.SoundFolder = RegistryReadString(REG_SOUND_FOLDER, AppDataFolder)
            CSDS1.SoundType = RegistryReadInt16(REG_SOUND_TYPE, 1)

            BlueOrBlackRegistryRead()

            CSDS1.ColorPlaylistMode = RegistryReadColor(REG_COLOR_PLAYLIST_MODE, DEFAULT_COLOR_PLAYLIST_MODE)
            XtraGridColorsRegistryRead()

            ConsistentCapitalizationFlag = RegistryReadBoolean(REG_CONSISTENT_CAPITALIZATION_FLAG, True)
            ConsistentFormatFlag = RegistryReadBoolean(REG_CONSISTENT_FORMAT_FLAG, True)

            ' The save routine stores -23926 whenever the current user is the licensed user. That
            ' makes a missing key and a saved licensed user load the same way.
            UserSetCurrentUserId(RegistryReadInt16(REG_CURRENT_USER_ID, -23926), i)
            ' The current user must be set first, because the name display and help refresh below
            ' depend on it.
            frmMain.UpdateCurrentUserName()
            HelpUpdateUserDependent()

            CSDS1.DefaultDanceName = RegistryReadString(REG_DEFAULT_DANCE_NAME, "")
            CSDS1.DefaultLevelStr = RegistryReadString(REG_DEFAULT_LEVEL_STR, "")
            CSDS1.DefaultSeqDatabaseName = RegistryReadString(REG_DEFAULT_SEQ_DBNAME, "")
            CSDS1.DefaultSqdbDatabaseName = RegistryReadString(REG_DEFAULT_SQDB_DBNAME, "")

            LyricsRtfFontRegistryRead()

            MusicQuick.RegistryRead()

            MusicSettings.DisplayOnMainFlag = RegistryReadBoolean(REG_MUSIC_MAIN_FLAG, False)
            MusicSettings.MuteOffFlag = RegistryReadBoolean(REG_MUSIC_MUTE_OFF_FLAG, False)
            MusicSettings.MuteOnFlag = RegistryReadBoolean(REG_MUSIC_MUTE_ON_FLAG, False)
            MusicSettings.MaxVolumeFlag = RegistryReadBoolean(REG_MUSIC_MAX_VOLUME_FLAG, False)

            MusicSettings.NormalizeBalanceFlag = RegistryReadBoolean(REG_MUSIC_NORMALIZE_BALANCE_FLAG, True)

            MusicSettings.PromptIfInQuickListFlag = RegistryReadBoolean(REG_MUSIC_PROMPT_IF_IN_QUICKLIST_FLAG, False)

            MusicSettings.ConfirmIfAlreadyPlayingFlag = RegistryReadBoolean(REG_MUSIC_CONFIRM_IF_ALREADY_PLAYING_FLAG, True)
            MusicSettings.DelayAndPlayFlag = RegistryReadBoolean(REG_MUSIC_DELAY_AND_PLAY_FLAG, False)
            ' Both delay values are bounded to 0 through 20, with 5 as the default.
            MusicSettings.NSecDelayValue = RegistryReadInt32WithRange(REG_MUSIC_NSEC_DELAY_VALUE, 0, 20, 5)
            MusicSettings.NSecBeforeValue = RegistryReadInt32WithRange(REG_MUSIC_NSEC_BEFORE_VALUE, 0, 20, 5)

            MusicSettings.HideMixerErrorsFlag = RegistryReadBoolean(REG_MUSIC_HIDE_MIXER_ERRORS_FLAG, False)

            MusicSettings.MaximizeCueSheetFlag = RegistryReadBoolean(REG_MUSIC_MAXIMIZE_CUESHEET_FLAG, False)

            MusicSettings.NotifyAddToQuickListFlag = RegistryReadBoolean(REG_MUSIC_NOTIFY_ADD_TO_QUICKLIST_FLAG, True)

            MusicSettings.NotifyAddToMusicQueueFlag = RegistryReadBoolean(REG_MUSIC_NOTIFY_ADD_TO_MUSIC_QUEUE_FLAG, True)

            MusicSettings.DoNotSaveTempoChangesFlag = RegistryReadBoolean(REG_MUSIC_DO_NOT_SAVE_TEMPO_CHANGES_FLAG, False)

            MusicSettings.ShowSingerBarIfPatterFlag = RegistryReadBoolean(REG_MUSIC_SHOW_SINGER_BAR_IF_PATTER_FLAG, False)

            MusicSettings.DefaultLoopUseAlwaysFlag = RegistryReadBoolean(REG_MUSIC_DEFAULT_LOOP_USE_ALWAYS_FLAG, False)

            MusicSettings.DefaultLoopUseNeverFlag = RegistryReadBoolean(REG_MUSIC_DEFAULT_LOOP_USE_NEVER_FLAG, False)

            MusicSettings.UseGenreProseNamesFlag = RegistryReadBoolean(REG_MUSIC_USE_GENRE_PROSE_NAMES_FLAG, True)

            MusicSettings.RatingNumericOnlyFlag = RegistryReadBoolean(REG_MUSIC_RATING_NUMERIC_ONLY_FLAG, False)

            MusicSettings.ShowPlayerInTaskbarFlag = RegistryReadBoolean(REG_MUSIC_SHOW_PLAYER_IN_TASKBAR_FLAG, False)

            MusicSettings.WinampOpenNewWayFlag = RegistryReadBoolean(REG_MUSIC_WINAMP_NEW_WAY_FLAG, True)

            MusicSettings.HistoryMoreThanNSecFlag = RegistryReadBoolean(REG_MUSIC_HISTORY_MORE_THAN_30SEC_FLAG, False)

            MusicSettings.HistoryDoNotAddIfPlaylistFlag = RegistryReadBoolean(REG_MUSIC_HISTORY_DO_NOT_ADD_IF_PLAYLIST_FLAG, True)

            MusicSettings.ShowSpecialEventsFlag = RegistryReadBoolean(REG_MUSIC_SHOW_SPECIAL_EVENTS_FLAG, False)
            MusicSettings.ShowRpmFlag = RegistryReadBoolean(REG_MUSIC_SHOW_RPM_FLAG, False)

            ' Bounded 1000 to 120000 ms, which is 1 second to 2 minutes. The default of 25000 ms
            ' is 25 seconds.
            MusicSettings.HistoryMilliseconds = RegistryReadInt32WithRange(REG_MUSIC_HISTORY_MILLISECONDS, 1000, 120000, 25000)

            CSDS1.StartTipTimerUponPlayFlag = RegistryReadBoolean(REG_START_TIP_TIMER_UPON_PLAY_FLAG, False)

            CSDS1.ExecCall.ResetActivesFlag = RegistryReadBoolean(REG_EXEC_CALL_RESET_ACTIVES_FLAG, True)
            CSDS1.ExecCall.TryCenter4Flag = RegistryReadBoolean(REG_EXEC_TRY_CENTER4_FLAG, False)
            CSDS1.ExecCall.CheckForIllegalCallFlag = RegistryReadBoolean(REG_EXEC_CALL_CHECK_FOR_ILLEGAL_CALL_FLAG, True)
            CSDS1.ExecCall.CheckForGratuitousConceptFlag = RegistryReadBoolean(REG_EXEC_CALL_CHECK_FOR_GRATUITOUS_CONCEPT_FLAG, True)

            CSDS1.ExecCall.HexPreferBoxesFlag = RegistryReadBoolean(REG_EXEC_CALL_HEX_PREFER_BOXES_FLAG, False)

            SqdbSearchRecRegistryRead()   ' must be before PdfRegistryRead

            CSDS1.FacingUsePopUpFlag = RegistryReadBoolean(REG_FACING_USE_POP_UP_FLAG, False)
            CSDS1.PromptForExitProgramFlag = RegistryReadBoolean(REG_PROMPT_FOR_EXIT_PROGRAM_FLAG, True)

            ' The defaults are set first and PdfRegistryRead follows. Anything it reads therefore
            ' overrides the defaults, not the other way round.
            PdfSetDefaultColors(0)
            PdfRegistryRead()

            SeqRtfInitialize()
            CSDS1.CueSheetsUseRtfFlag = RegistryReadBoolean(REG_CUE_SHEETS_USE_RTF_FLAG, False)
            CSDS1.CueSheetsRtfTwoColumnsFlag = RegistryReadBoolean(REG_CUE_SHEETS_RTF_TWO_COLUMNS_FLAG, False)
            CSDS1.CueSheetsDoNotShowIfPatterFlag = RegistryReadBoolean(REG_CUE_SHEETS_DO_NOT_SHOW_IF_PATTER_FLAG, False)
            CSDS1.RtfInsertUseClipboardFlag = RegistryReadBoolean(REG_RTF_INSERT_USE_CLIPBOARD, False)

            CSDS1.SeqAddToDanceConfirmFlag = RegistryReadBoolean(REG_SEQ_ADD_TO_DANCE_CONFIRM_FLAG, True)
            CSDS1.SeqDisplayDifficultyMediumFlag = RegistryReadBoolean(REG_SEQ_DISPLAY_DIFFICULTY_MEDIUM_FLAG, False)
            CSDS1.SeqEditGraphicsConfirmClearFlag = RegistryReadBoolean(REG_SEQ_EDIT_GRAPHICS_CONFIRM_CLEAR_FLAG, True)
            CSDS1.SeqEditGraphicsConfirmRemoveFromListFlag = RegistryReadBoolean(REG_SEQ_EDIT_GRAPHICS_CONFIRM_REMOVE_FROM_LIST_FLAG, True)

            ' The dancer sizes are read with no range check, unlike the pen width below. Stored
            ' values reach the drawing code as they are.
            CSDS1.GlobSmallDancerSize = RegistryReadInt16(REG_GLOB_SMALL_DANCER_SIZE, 24)
            CSDS1.GlobLargeDancerSize = RegistryReadInt16(REG_GLOB_LARGE_DANCER_SIZE, 32)

            ' The pen width is bounded 1 through 10, with a default of 2.
            CSDS1.SettingsPrinterPenWidth = RegistryReadInt16WithRange(REG_SETTINGS_PRINTER_PEN_WIDTH, 1, 10, 2)

            COLOR_PLAYING = RegistryReadColor(REG_COLOR_PLAYING, DEFAULT_COLOR_PLAYING)
            COLOR_FADING = RegistryReadColor(REG_COLOR_FADING, DEFAULT_COLOR_FADING)
            COLOR_PAUSED = RegistryReadColor(REG_COLOR_PAUSED, DEFAULT_COLOR_PAUSED)
            COLOR_STOPPED = RegistryReadColor(REG_COLOR_STOPPED, DEFAULT_COLOR_STOPPED)

            BACKCOLOR_PLAYING = RegistryReadColor(REG_BACKCOLOR_PLAYING, DEFAULT_BACKCOLOR_PLAYING)
            BACKCOLOR_FADING = RegistryReadColor(REG_BACKCOLOR_FADING, DEFAULT_BACKCOLOR_FADING)
            BACKCOLOR_PAUSED = RegistryReadColor(REG_BACKCOLOR_PAUSED, DEFAULT_BACKCOLOR_PAUSED)
            BACKCOLOR_STOPPED = RegistryReadColor(REG_BACKCOLOR_STOPPED, DEFAULT_BACKCOLOR_STOPPED)

            WebUseInlineImagesFlag = RegistryReadBoolean("WebUseInlineImagesFlag", True)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Saves only the user, the default dance, level and databases, sound settings, and the search
    ''' and colour helpers. The flags and colours read at startup are not written by this routine.
    ''' </summary>
    Public Sub CsdsRegistryWrite()
        Dim UserId As Short

        Try
            ' The version string is written before anything else, so it is saved even if a later
            ' write throws.
            RegistryWriteString("Revision", ProgramVersion(1))

            ' The licensed user is stored as -23926 rather than its own id. The read side uses the
            ' same number as its default, so both paths give the same result at startup.
            If CurrentUserId = LicensedUserId Then
                UserId = -23926
            Else
                UserId = CurrentUserId
            End If
            ' This is written as a 16-bit value to match the 16-bit read at startup.
            RegistryWriteInt16(REG_CURRENT_USER_ID, UserId)

            RegistryWriteString(REG_DEFAULT_DANCE_NAME, CSDS1.DefaultDanceName)
            RegistryWriteString(REG_DEFAULT_LEVEL_STR, CSDS1.DefaultLevelStr)
            RegistryWriteString(REG_DEFAULT_SEQ_DBNAME, CSDS1.DefaultSeqDatabaseName)
            RegistryWriteString(REG_DEFAULT_SQDB_DBNAME, CSDS1.DefaultSqdbDatabaseName)

            MusicQuick.RegistryWrite()

            RegistryWriteString(REG_SOUND_FOLDER, CSDS1.SoundFolder)
            RegistryWriteInt32(REG_SOUND_TYPE, CSDS1.SoundType)

            SqdbSearchRecRegistryWrite()

            SeqRtfColorRegistryWrite()

            ' Lets pending window messages run before returning to the caller.
            DoEvents()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
