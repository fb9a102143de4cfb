' Settings kept by IniFileX.CsdsRegistryRead and edited in Preferences (frmPreferences).
Partial Module CSDS1
    ''' <summary>Fields shown in the date columns of the grids: &amp;H1 date, &amp;H2 location, &amp;H4 group.</summary>
    Public DateGridMask As Short = 3
    Public ConsistentCapitalizationFlag As Boolean = True
    Public ConsistentFormatFlag As Boolean = True
End Module

Partial Module MusicX
    ' Music player state colours (COLOR_* in MusicX.4.vb are the foregrounds).
    Public BACKCOLOR_PLAYING, BACKCOLOR_FADING, BACKCOLOR_PAUSED, BACKCOLOR_STOPPED As Color
    Public ReadOnly DEFAULT_COLOR_PLAYING As Color = Color.Green
    Public ReadOnly DEFAULT_COLOR_FADING As Color = Color.DarkOrange
    Public ReadOnly DEFAULT_COLOR_PAUSED As Color = Color.Blue
    Public ReadOnly DEFAULT_COLOR_STOPPED As Color = Color.Red
    Public ReadOnly DEFAULT_BACKCOLOR_PLAYING As Color = Color.Honeydew
    Public ReadOnly DEFAULT_BACKCOLOR_FADING As Color = Color.LightYellow
    Public ReadOnly DEFAULT_BACKCOLOR_PAUSED As Color = Color.AliceBlue
    Public ReadOnly DEFAULT_BACKCOLOR_STOPPED As Color = Color.MistyRose
End Module

Module SystemSettingsX
    ' The date formats offered for the grids (CSDS1.DateFormatGrid), as .NET format strings.
    Private ReadOnly DateFormats() As String = {"MM/dd/yyyy", "M/d/yyyy", "dd/MM/yyyy", "d/M/yyyy", "yyyy-MM-dd", _
        "dd.MM.yyyy", "MMM d, yyyy", "d MMM yyyy", "dd-MMM-yyyy", "MM/dd/yy", "dd/MM/yy"}

    Public Sub ComboBoxPopulateFormatDate(ByVal ComboBox1 As ComboBox)
        ComboBoxRoutX.ComboBoxClear(ComboBox1)
        For I As Integer = 0 To DateFormats.Length - 1
            ComboBoxRoutX.ComboBoxAddItem(ComboBox1, DateFormats(I), I)
        Next
    End Sub

    ' "Beep a few times" when a tip or break timer elapses: frmMain.TimerBeep beeps NBeepsLeft times.
    Friend NBeepsLeft As Integer
    Public Sub TimerBeepExecute()
        Try
            NBeepsLeft = 5
            frmMain.TimerBeep.Interval = 400
            frmMain.TimerBeep.Start()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Formation settings of SD (CSDS1.SdFormation); the REG_SD_* names are in CSDS1.vb.
    Public Sub SdFormationRegistryRead()
        With SdFormation
            .FontName = RegistryX.RegistryReadString(REG_SD_FORMATION_FONT_NAME, "Courier New")
            .FontSize = RegistryX.RegistryReadSingleWithRange(REG_SD_FORMATION_FONT_SIZE, 6, 36, 10)
            .FontBoldFlag = RegistryX.RegistryReadBoolean(REG_SD_FORMATION_FONT_BOLD_FLAG, False)
            .FontItalicFlag = RegistryX.RegistryReadBoolean(REG_SD_FORMATION_FONT_ITALIC_FLAG, False)
            .UseColorFlag = RegistryX.RegistryReadBoolean(REG_SD_FORMATION_USE_COLOR_FLAG, True)
            .RenderFormationsFlag = RegistryX.RegistryReadBoolean(REG_SD_RENDER_FORMATIONS_FLAG, True)
            .IgnoreParseErrorsFlag = RegistryX.RegistryReadBoolean(REG_SD_IGNORE_PARSE_ERRORS_FLAG, False)
        End With
    End Sub

    ' Font of the music player's preview (the PreviewText of the loaded song), set in Preferences.
    Private Const REG_MUSIC_PREVIEW_FONT_NAME As String = "MusicPreviewFontName"
    Private Const REG_MUSIC_PREVIEW_FONT_SIZE As String = "MusicPreviewFontSize"

    Public Sub MusicPreviewFontGet(ByRef FontName As String, ByRef FontSize As Single)
        FontName = RegistryX.RegistryReadString(REG_MUSIC_PREVIEW_FONT_NAME, "Microsoft Sans Serif")
        FontSize = RegistryX.RegistryReadSingleWithRange(REG_MUSIC_PREVIEW_FONT_SIZE, 6, 36, 10)
    End Sub

    ' Lets the user pick the font; a loaded music player shows it at once.
    Public Sub MusicPreviewFontChange()
        Dim FontName As String = "", FontSize As Single, Modified As Boolean
        MusicPreviewFontGet(FontName, FontSize)
        FontDialogX.FontDialogBasic(FontName, FontSize, Modified, 0)
        If Not Modified Then Exit Sub
        RegistryX.RegistryWriteString(REG_MUSIC_PREVIEW_FONT_NAME, FontName)
        RegistryX.RegistryWriteSingle(REG_MUSIC_PREVIEW_FONT_SIZE, FontSize)
        If MusicPlayerLoadedFlag Then RtfRoutX.RtfSetFont(FormMusicPlayer.RtfPreview, FontName, FontSize, False, False)
    End Sub

    Public Sub SdFormationRegistryWrite()
        With SdFormation
            RegistryX.RegistryWriteString(REG_SD_FORMATION_FONT_NAME, .FontName)
            RegistryX.RegistryWriteSingle(REG_SD_FORMATION_FONT_SIZE, .FontSize)
            RegistryX.RegistryWriteBoolean(REG_SD_FORMATION_FONT_BOLD_FLAG, .FontBoldFlag)
            RegistryX.RegistryWriteBoolean(REG_SD_FORMATION_FONT_ITALIC_FLAG, .FontItalicFlag)
            RegistryX.RegistryWriteBoolean(REG_SD_FORMATION_USE_COLOR_FLAG, .UseColorFlag)
            RegistryX.RegistryWriteBoolean(REG_SD_RENDER_FORMATIONS_FLAG, .RenderFormationsFlag)
            RegistryX.RegistryWriteBoolean(REG_SD_IGNORE_PARSE_ERRORS_FLAG, .IgnoreParseErrorsFlag)
        End With
    End Sub
End Module
