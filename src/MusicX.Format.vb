''' <summary>
''' Music values as text (times, tempo, pitch, beats per minute, balance), the lookup of a music
''' file, and the openers of the music load window.
''' </summary>
Partial Module MusicX

    ''' <summary>
    ''' The file of a music record: the stored pathname if the file is there, else the same file
    ''' name in the music folder, the program folder or the data folder (FindFileOrBust).
    ''' FoundFlag is False when none exists; the pathname is then returned as stored.
    ''' </summary>
    Public Function GetMp3Pathname(ByVal MusicPathname As String, ByRef FoundFlag As Boolean) As String
        Dim P As String = If(MusicPathname, "").Trim
        FoundFlag = False
        FindFileOrBust(P, FoundFlag, CSDS1.Mp3Folder)
        Return P
    End Function

    ''' <summary>
    ''' Seconds as "m:ss.hh": 83.456 gives "1:23.46"; a negative time gives "".
    ''' </summary>
    Public Function TimeInSecToStr(ByVal TimeInSec As Single, ByVal OptionMask As Short) As String
        If TimeInSec < 0 Then Return ""
        Dim Hundredths As Integer = CInt(Math.Round(TimeInSec * 100))
        Return (Hundredths \ 6000) & ":" & ((Hundredths Mod 6000) / 100.0).ToString("00.00", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The inverse of TimeInSecToStr: "1:23.46" or "83.46" gives 83.46 seconds; text that is no
    ''' time gives 0.
    ''' </summary>
    Public Function StrToTimeInSec(ByVal TimeStr As String) As Single
        Dim Total As Double = 0
        For Each Part As String In If(TimeStr, "").Trim.Split(":"c)
            Dim V As Double
            If Double.TryParse(Part.Trim, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, V) = False Then Return 0
            Total = Total * 60 + V
        Next
        Return CSng(Total)
    End Function

    ''' <summary>
    ''' DeltaTempo (100 normal, 0.5% a step) as the percent of normal speed: 105 gives "102.5".
    ''' </summary>
    Public Function DeltaTempoToStr(ByVal DeltaTempo As Short) As String
        Return (PercentTempoFromDeltaTempo(DeltaTempo) * 100).ToString("##0.0", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The DeltaTempo of a play rate (1 normal): 1.025 gives 105.
    ''' </summary>
    Public Function MpSoundRateToTempo(ByVal SoundRate As Single) As Short
        Return CShort(Math.Round(DatabaseCsdsX.TEMPO_CENTER + (SoundRate - 1) / 0.005))
    End Function

    ''' <summary>
    ''' Pitch in tenths of a half step: 35 gives "+3.5", -10 "-1.0", 0 "0.0".
    ''' </summary>
    Public Function PitchToStr(ByVal Pitch As Integer) As String
        Return If(Pitch > 0, "+", "") & (Pitch / 10.0).ToString("0.0", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Beats per minute in tenths: 1285 gives "128.5"; 0 (not set) gives "".
    ''' </summary>
    Public Function BpmToStr(ByVal Bpm As Integer) As String
        If Bpm <= 0 Then Return ""
        Return (Bpm / 10.0).ToString("##0.0", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Balance 0 (left) to 100 (right), 50 the centre: 30 gives "Left 20", 50 "Center".
    ''' </summary>
    Public Function BalanceToStr(ByVal Balance As Integer) As String
        If Balance < DatabaseCsdsX.BALANCE_PRESET_CENTER Then Return "Left " & (DatabaseCsdsX.BALANCE_PRESET_CENTER - Balance)
        If Balance > DatabaseCsdsX.BALANCE_PRESET_CENTER Then Return "Right " & (Balance - DatabaseCsdsX.BALANCE_PRESET_CENTER)
        Return "Center"
    End Function

    ''' <summary>
    ''' Opens the window that loads music from the music database, or brings it to the front.
    ''' </summary>
    Public Sub MusicLoadFromDatabaseShow()
        Try
            If MusicLoadFromDbLoadedFlag = False OrElse FormMusicLoadFromDb Is Nothing OrElse FormMusicLoadFromDb.IsDisposed Then
                FormMusicLoadFromDb = New frmMusicLoad
            End If
            FormSizeX.FormEnsureVisible(MusicLoadFromDbLoadedFlag, FormMusicLoadFromDb)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' A new, empty music record (arrays made, strings "").
    ''' </summary>
    Public Sub MusicInitializeMusicRec(ByRef MusicRec As DatabaseCsdsX.MusicRecord)
        MusicRec = Nothing
        MusicRec.Initialize()
    End Sub

    ''' <summary>
    ''' The sound type (CSDS1.SOUND_MP3 to SOUND_M4A) of a file name by its extension; 0 when it
    ''' is no known sound file.
    ''' </summary>
    Public Function MusicGetSoundTypeFromFileExtension(ByVal Filename As String, ByVal OptionMask As Short) As Integer
        Dim Ext As String = IO.Path.GetExtension(If(Filename, "")).TrimStart("."c)
        For I As Integer = 1 To CSDS1.SOUNDTYPE_MAX_INDEX
            If StrComp(SoundFileType(I).Extension, Ext, CompareMethod.Text) = 0 Then Return I
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The open-file filter of the sound files: each type (1 to 10), then all of them (11) and all
    ''' files (12). Pathname is where the dialog starts (the sound folder when "" is passed).
    ''' </summary>
    Public Sub MusicInitGetInputPathname(ByVal PassedPathname As String, ByRef Pathname As String, ByRef Filter As String, ByRef FilterIndex As Integer)
        Pathname = If(PassedPathname.Length > 0, PassedPathname, CSDS1.SoundFolder)
        Dim All As New List(Of String)
        Dim Each1 As New Text.StringBuilder
        For I As Integer = 1 To CSDS1.SOUNDTYPE_MAX_INDEX
            All.Add("*." & SoundFileType(I).Extension)
            Each1.Append(SoundFileType(I).ProseName & " (*." & SoundFileType(I).Extension & ")|*." & SoundFileType(I).Extension & "|")
        Next
        Filter = Each1.ToString & "Sound Files|" & String.Join(";", All) & "|All Files (*.*)|*.*"
        FilterIndex = CSDS1.SOUNDTYPE_MAX_INDEX + 1
    End Sub

    ''' <summary>
    ''' The file of the cue sheet or lyrics stored in a music record ("" when there is none). A
    ''' record of the program's databases ("SD: id" square dance cue sheet, "RD: id" round dance
    ''' cue sheet, "LY: id" lyrics) is written to a temporary file, as MusicDocumentView does (a
    ''' square cue sheet in the chosen style, RTF or HTML; lyrics as RTF); a stored file name, or a
    ''' record not found, is returned as stored.
    ''' </summary>
    Public Function GetCueSheetPathname(ByVal StoredPathname As String) As String
        Dim P As String = If(StoredPathname, "").Trim
        Try
            Dim Ok As Boolean, OutPathname As String = ""
            If P.StartsWith("SD:", StringComparison.OrdinalIgnoreCase) Then
                Dim Found As Boolean
                Dim CsRec As DatabaseCsdsX.CueSheetRecord = CueSheetDatabase.RecFromPathname(P, Found)
                If Found Then CueSheetsX.CueSheetCreateFile(CsRec, Ok, If(CSDS1.CueSheetsUseRtfFlag, CueSheetsX.CUESHEET_TYPE_RTF, CueSheetsX.CUESHEET_TYPE_HTML), OutPathname, 1)
            ElseIf P.StartsWith("RD:", StringComparison.OrdinalIgnoreCase) Then
                Dim CsText As String = "", CsFolder As String = ""
                RoundCueRoutX.RoundCueGenerateCueSheetStandalone(MeReferenceId(P), Ok, CsText, CsFolder, OutPathname, MeReferenceTitle(P))
            End If
            If Ok Then Return OutPathname
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return P
    End Function

    Public Function GetLyricsPathname(ByVal StoredPathname As String) As String
        Dim P As String = If(StoredPathname, "").Trim
        Try
            If P.StartsWith("LY:", StringComparison.OrdinalIgnoreCase) Then
                Dim LyricsRec As LyricsRecord = LyricsDatabase.GetRecByLyricsId(MeReferenceId(P))
                If LyricsRec.LyricsId > 0 Then
                    Dim ErrorFlag As Boolean, OutPathname As String = ""
                    LyricsX.LyricsCreateFile(LyricsRec, 1, CSDS1.LyricsFolder, ErrorFlag, OutPathname, 1)
                    If Not ErrorFlag AndAlso OutPathname.Length > 0 Then Return OutPathname
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return P
    End Function

    ' "RD: 2   (Cha Cha Sunrise)": the id 2 and the title Cha Cha Sunrise.
    Private Function MeReferenceId(ByVal Reference As String) As Integer
        Return CInt(Val(RemoveParenX.RemoveParentheses(Mid(Reference, 4), RemoveParenX.ParenType.NORMAL).Trim))
    End Function

    Private Function MeReferenceTitle(ByVal Reference As String) As String
        Dim I As Integer = Reference.IndexOf("("c)
        Return If(I < 0, "", Reference.Substring(I + 1).TrimEnd(")"c).Trim)
    End Function

    Private ReadOnly PropertiesFields() As String = {"Title", "Label", "LabelNum", "Artist", "Album", "Track", "OriginalPerformer", _
        "Choreographer", "ReleaseDate", "Rating", "Rhythm", "Phase", "Key", "Flags", "Bpm", "Tempo", "Pitch", "Duration", _
        "LoopStartTime", "LoopEndTime", "Markers", "VolumePreset", "BalancePreset", "Filename", "CueSheet", "Lyrics", _
        "DateAdded", "LastPlayed", "Comments", "ID"}

    ''' <summary>
    ''' Shows every field of a music record ("Label #:  123" lines) in the text viewer, which is
    ''' always modal, so the callers' TopFlag needs nothing more.
    ''' </summary>
    Public Sub MusicPropertiesShow(ByVal MusicRec As DatabaseCsdsX.MusicRecord, ByVal TopFlag As Boolean)
        Try
            Dim Sb As New System.Text.StringBuilder
            For Each F As String In PropertiesFields
                Dim V As String = MusicColText(F, MusicRec)
                If V IsNot Nothing AndAlso V.Trim.Length > 0 Then Sb.AppendLine(MusicColHeader(F) & ":  " & V.Trim)
            Next
            MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Music Properties", MusicGetIdStr(MusicRec), Sb.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' As MusicPropertiesShow; while the editor is open, an item only in its copy is found too.
    ''' </summary>
    Public Sub MusicPropertiesShowByUniqueId(ByVal UniqueId As Integer, ByVal TopFlag As Boolean)
        Dim Found As Boolean
        Dim Rec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(UniqueId, Found, 0)
        If Not Found AndAlso CSDS1.MusicEditDatabaseIsActiveFlag Then Rec = EditMusicDatabase.RecordReadByUniqueId(UniqueId, Found, 0)
        If Found Then MusicPropertiesShow(Rec, TopFlag)
    End Sub

    ''' <summary>
    ''' Opens the item editor for a music item (in the editor's copy while the music database
    ''' editor is open). FoundFlag is False when there is no such item.
    ''' </summary>
    Public Sub MusicEditItemByUniqueId(ByVal UniqueId As Integer, ByRef FoundFlag As Boolean, ByVal OptionMask As Integer)
        FoundFlag = False
        Try
            Dim ViaEditDb As Boolean = CSDS1.MusicEditDatabaseIsActiveFlag
            FoundFlag = If(ViaEditDb, EditMusicDatabase, MusicDatabase).UniqueIdIsValid(UniqueId)
            If FoundFlag = False Then Exit Sub
            Dim F As New frmMusicItemEdit
            F.UniqueId = UniqueId
            F.ViaEditDbFlag = ViaEditDb
            F.OptionMask = CShort(OptionMask)
            F.ShowDialog()
            ' Writing the record refreshes the windows that show it (clsMusicDatabase), but the
            ' editor's grid reads its own copy, whose changes are saved when the editor closes.
            If F.ModifiedFlag AndAlso ViaEditDb AndAlso MusicEditDbLoadedFlag Then FormMusicEditDb.ItemEdited()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows a cue sheet, lyrics or other document. Pathname is a file, or a record of the
    ''' program's databases: "SD: id" a square dance cue sheet, "LY: id" lyrics, "RD: id" a round
    ''' dance cue sheet; such a record is first written to a file. The file opens in its viewer.
    ''' </summary>
    Public Sub MusicDocumentView(ByVal Pathname As String, ByVal Title As String, ByVal ViewType As EnumDocViewType, ByVal OptionMask As Short)
        Try
            Dim P As String = If(Pathname, "").Trim
            If P.Length = 0 Then Exit Sub
            If P.StartsWith("SD:", StringComparison.OrdinalIgnoreCase) Then
                Dim Found As Boolean
                Dim CsRec As DatabaseCsdsX.CueSheetRecord = CueSheetDatabase.RecFromPathname(P, Found)
                If Not Found Then
                    MyMsgBox2X.MyMsgBoxExclamation("Unable to find cue sheet " & P & " in the Square Dance Cue Sheet Database.")
                    Exit Sub
                End If
                Dim Ok As Boolean
                CueSheetsX.CueSheetCreateFile(CsRec, Ok, If(CSDS1.CueSheetsUseRtfFlag, CueSheetsX.CUESHEET_TYPE_RTF, CueSheetsX.CUESHEET_TYPE_HTML), P, 1)
                If Not Ok Then Exit Sub
            ElseIf P.StartsWith("LY:", StringComparison.OrdinalIgnoreCase) Then
                LyricsX.LyricsViewByLyricsId(MeReferenceId(P), 1)
                Exit Sub
            ElseIf P.StartsWith("RD:", StringComparison.OrdinalIgnoreCase) Then
                Dim Ok As Boolean, CsText As String = "", CsFolder As String = ""
                RoundCueRoutX.RoundCueGenerateCueSheetStandalone(MeReferenceId(P), Ok, CsText, CsFolder, P, Title)
                If Not Ok Then Exit Sub
            End If
            LaunchFileViewerX.LaunchFileViewer(P, If(Title, "").Trim, "", 3)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the cue sheet of the music loaded in the player.
    ''' </summary>
    Public Sub MusicCueSheetLoad()
        If MusicPlayerLoadedFlag AndAlso MpSound.UniqueId > 0 Then
            CueSheetsX.CueSheetViewByUniqueId(MpSound.UniqueId)
        ElseIf If(MpSound.CueSheetPathname, "").Length > 0 Then
            MusicDocumentView(MpSound.CueSheetPathname, MpSound.Title, EnumDocViewType.SquareCue, 0)
        End If
    End Sub

    ''' <summary>
    ''' Shows the lyrics of the music loaded in the player.
    ''' </summary>
    Public Sub MusicLyricsLoad()
        If MusicPlayerLoadedFlag AndAlso MpSound.UniqueId > 0 Then
            LyricsX.LyricsViewByUniqueId(MpSound.UniqueId)
        ElseIf If(MpSound.LyricsPathname, "").Length > 0 Then
            MusicDocumentView(MpSound.LyricsPathname, MpSound.Title, EnumDocViewType.Lyrics, 0)
        End If
    End Sub

End Module
