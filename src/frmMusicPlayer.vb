<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMusicPlayer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 is Public and not declared WithEvents, so no Handles clause can name it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimerAfterAutoLoopToggle As System.Windows.Forms.Timer
    Friend WithEvents cmdDebug As System.Windows.Forms.Button
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents cmdHelpCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents RtfPreview As System.Windows.Forms.RichTextBox
    Friend WithEvents cmdPreviewEdit As System.Windows.Forms.Button

    ''' <summary>
    ''' The -10000 to +10000 span matches the DirectShow audio balance scale, which is measured in
    ''' hundredths of a decibel. On that scale -10000 means the right channel is cut by 100 dB.
    ''' </summary>
    Private SoundBalance As Integer                                 ' current wave balance setting (-10000 (full left) to 0 (neutral) to +10000 (full right))
    Private SoundPitch As Integer                                   ' current wave pitch setting (percent) (0 to 100 to 1000)
    Private SoundRate As Single                                     ' current wave playback speed (6.25 (1/16th) to 1 (normal) to 100.00)
    Private SoundLoopStartTimeSec As Single                         ' when before end of music to max volume (0 for no end default fade)
    Private SoundLoopEndTimeSec As Single                           ' when after start of music to start at full volume
    Private FadeIpFlag As Boolean                                   ' T=in process of fading in or out

    ''' <summary>
    ''' Multiplying by 0.001 turns milliseconds into seconds, for example 183500 * 0.001 = 183.5.
    ''' The result is a Double and can carry a tiny binary error.
    ''' </summary>
    Private Const CONVERT_MILLISEC_TO_SEC As Double = 0.001
    ''' <summary>
    ''' Two times count as equal when they differ by no more than 0.05 seconds; for example 12.31
    ''' and 12.35 match, while 12.31 and 12.37 do not. A difference of exactly 0.05 may fall on
    ''' either side, because 0.05 has no exact binary Double form. Raising the value makes more
    ''' pairs count as equal.
    ''' </summary>
    Private Const TIME_EPSILON As Double = 0.05                 ' tolerance factor when checking if equal leftTimeSec = (rightTimeSec + or - TIME_EPSILON); used when loading MP3 song markers

    Private Const TITLE_CHK_AUTOMATIC_LOOP As String = "Automatic loop  (A)"

    ''' <summary>
    ''' These values line up with the digits in TabPage0 to TabPage8. Inserting or reordering a page
    ''' means every value from that point on must move with it.
    ''' </summary>
    Private Const TAB_LOAD As Integer = 0
    Private Const TAB_CONTROLS As Integer = 1
    Private Const TAB_MIXER As Integer = 2
    Private Const TAB_LOOP As Integer = 3
    Private Const TAB_PLAYER As Integer = 4
    Private Const TAB_BPM As Integer = 5
    Private Const TAB_MARKERS As Integer = 6
    Private Const TAB_PREVIEW As Integer = 7
    Private Const TAB_HELP As Integer = 8

    ''' <summary>
    ''' Nine pages are declared, TabPage0 to TabPage8, so 9 is one past the last page digit and
    ''' matches none of them.
    ''' </summary>
    Private Const TAB_SPECIAL As Integer = 9

    Private Const BPM_INDEX_MIN As Integer = 8                   ' minimum
    Private Const BPM_INDEX_MAX As Integer = 128                 ' maximum number of beats to count during initialization and bpm calculation
    ''' <summary>
    ''' 24 lies inside the BPM_INDEX_MIN to BPM_INDEX_MAX span of 8 to 128. A change to either
    ''' bound, or to this default, should keep it inside.
    ''' </summary>
    Private Const DEFAULT_MAX_BPM_INDEX As Integer = 24         ' bpm default (low energy music can have more beats and high energy music can have less beats: the fewer meatbeats, the better the bpm calculation result, but if can have too few, don't want too few because then cannot eliminate outliers well);  the value used as max based on both the calculated value and this value; e.g. avg beats 1 to 5 produces max value of 8   (return 0 if mode analysis not completed)

    Private Const HSCRL_TRACK_POS_LEFT As Integer = -8            ' scroll bar left value (also used for "jump to start" & "set start"

    Private Const CSDS_MUSIC_PLAYER__TITLE As String = "CSDS Music Player"

    ' -------- select music player to use, winamp or DirectShow or Windows Media Player for Windows XP ---------
    Private PluginToUse As EnumPlugIn ' Winamp or DirectX (small improvement when opt preview winamp ntfs defect fixed: now preview vs. select what to play for top 25 when von preview; however, don't want to always preview on winamp because it is not aware when actually click play button to send email to music reporting web site, ever since saw that sometimes, can flicker/change and play a different song before the click on play button is processed, that is, if a preview is playing on winamp when press play button on the direct show player, then window focus will change to the winamp player and send the wrong song selection to the db web report)

    ''' <summary>
    ''' If these are used as Timer.Interval values in milliseconds, 1000, 200 and 10 give 1, 5 and
    ''' 100 ticks per second. The smallest value asks for far more ticks than a Windows Forms timer
    ''' reliably delivers.
    ''' </summary>
    Private Const TRR_INTERVAL_BIG As Integer = 1000
    Private Const TRR_INTERVAL_MEDIUM As Integer = 200
    Private Const TRR_INTERVAL_SMALL As Integer = 10
    Private TrrInterval As Integer

    ''' <summary>
    ''' As milliseconds, 600 and 50 come to about 1.7 and 20 ticks per second.
    ''' </summary>
    Private Const TSU_INTERVAL_BIG As Integer = 600
    Private Const TSU_INTERVAL_SMALL As Integer = 50
    Private TsuInterval As Integer

    ''' <summary>
    ''' A symmetric span of 101 whole steps, from -50 to 50, with 0 in the centre. The Short type
    ''' easily holds both ends.
    ''' </summary>
    Private Const OVERALL_TEMPO_MIN As Short = -50
    Private Const OVERALL_TEMPO_MAX As Short = 50

    ' ----------------------------------- REGISTRY -------------------------------------
    Private Const REG_SOUND_RATE As String = "SoundRate"
    ''' <summary>
    ''' These strings are stored value names. Renaming one leaves any value saved under the old name
    ''' unread. The same applies to the names further down this block.
    ''' </summary>
    Private Const REG_SOUND_BALANCE As String = "SoundBalance"
    Private Const REG_SOUND_PITCH As String = "SoundPitch"
    Private Const REG_SOUND_VOLUME As String = "SoundVolume"
    Private Const REG_SOUND_PATHNAME As String = "SoundPathname"
    Private Const REG_SOUND_UNIQUE_ID As String = "SoundUniqueId"
    Private Const REG_SOUND_TAB As String = "SoundTab"
    Private Const REG_MAX_BPM_INDEX As String = "MaxBpmIndex"
    Private Const REG_SOUND_MARKER_NSEC As String = "SoundMarkerNSecBefore"

    Private Const REG_MUSIC_OVERALL_TEMPO As String = "MusicOverallTempo"
    Private Const REG_MUSIC_LOAD_FROM_FILE_FOLDER As String = "MusicLoadFromFileFolder"

    Private Const REG_WAS_PATTER_FLAG As String = "MusicWasPatterFlag"
    Private Const REG_WAS_SINGER_FLAG As String = "MusicWasSingerFlag"

    Private Const REG_MUSIC_AUTOLOOP_FLAG As String = "MusicAutoloopFlag"

    ' ----------------------------------- window state flags -------------------------------------
    Private Const IND_PAUSED As Integer = 1
    Private Const IND_STOPPED As Integer = 2
    Private Const IND_PLAYING As Integer = 3
    Private Const IND_FADING As Integer = 4

    Private PassedFMF As Boolean

    Private MusicLoadedFromDatabaseFlag As Boolean

    Private FindWinampPlugInCount As Integer
    ' ----------------------------------- monitor progress bar width -------------------------------------
    Private ProgressBarWidth As Integer

    Private PanelPlayerWidth As Integer
    ' ----------------------------------- BPM Options -------------------------------------
    Private BpmCalcInProgressFlag As Boolean              ' T= in bpm process
    Private MaxBpmIndex As Integer              ' the beat index to be calculated (maximum number of beats to count; higher values take longer to calculate but are more accurate; lower values may result in higher margin of error
    Private BpmIndex As Integer                 ' the current beat index (this one will start at index 1, while registration values index from 0 to max

    ' ----------------------------------- current sound volume information -------------------------------------
    Private SoundVolumePercent As Integer       ' current volume percent

    ' ----------------------------------- TrackPos scroll bar -------------------------------------
    Private NotAddedToHistoryListFlag As Boolean          ' until the wmp counter starts, assume that have not yet added a song name to the history list (is reset each time start to play a new song or pause to resume playing the song)
    Private NotAddedToHistoryListMsPlayed As Integer

    ' ----------------------------------- winamp variable -------------------------------------
    Private WinampVersionStr As String                   ' format ## with a leading zero, e.g. 022 for v5.22

    ' ----------------------------------- variables used to gradually increase or decrease sound volume -------------------------------------
    Private FadeOutVolume As Single                       ' as it fades out, this changes but cn fade out without changing this value (range 100% to 0% (left speaker only to right speaker only)
    Private FadeOutOnePercent As Single                   ' fade 1 percent; old volume * value yields new value

    ' ----------------------------------- balance min and max values -------------------------------------
    Private MinBalance As Integer               ' mix value for balance
    Private MaxBalance As Integer               ' max value for balance

    Private ModifiedBalanceFlag As Boolean                ' T=balance value changed since last save to db (added 07/14/07)
    Private ModifiedBpmFlag As Boolean                    ' problem is saving db bpm when play select song from playlist (does not record recent bpm like when fading in a sinble music playback request while the app is in the background; need to add to music fade code to save to db)
    Private ModifiedLoopFlag As Boolean
    Private ModifiedPitchFlag As Boolean
    Private ModifiedTempoFlag As Boolean
    Private ModifiedMarkersFlag As Boolean

    Private SaveMusicToLoadRec As DatabaseCsdsX.MusicRecord   ' used during music loading

    Private SaveLoopStartTimeSec As Single
    Private SaveLoopEndTimeSec As Single

    Private StartMarkerTimeSec As Single                     ' used when play a specific marker
    Private EndMarkerTimeSec As Single                       ' used when play a specific marker
    Private StopAtEndMarkerFlag As Boolean                    ' T=let the next marker pause the timer, F=do not let the next marker pause the timer (since cm3 pauses and rewinds to loopStart at loopEnd, not to the next marker; can also use this approach for the last marker)

    Private PreviousColor As Integer

    ''' <summary>
    ''' An Integer count of milliseconds reaches about 2,147,483 seconds, close to 24.8 days, so
    ''' even very long tracks fit.
    ''' </summary>
    Private TrackDurationMillisec As Integer
    ''' <summary>
    ''' A Single keeps about seven significant digits. That keeps millisecond steps only up to
    ''' roughly 16000 seconds; beyond that, thousandths start to round.
    ''' </summary>
    Private TrackDurationSec As Single

    Private PlayerApi As clsPlayerApi                    ' used when play music using the API

    Private PlayerWmp As clsPlayerWindowsMedia

    ' ----------------------------------- normal colors -------------------------------------
    ' ----------------------------------- label information -------------------------------------
    Private Const PREFIX_LBL_MARKER As String = "lblMarker"     ' suffix is index #, 0 to 9, ...
    ''' <summary>
    ''' The label for index n goes with the name PREFIX_LBL_MARKER plus n, so index 3 gives
    ''' "lblMarker3". The prefix must equal the start of those control names.
    ''' </summary>
    Private lblMarker() As System.Windows.Forms.Label           ' suffix of 0 to 9 indicates marker #, array.length index 0 to 9

    ''' <summary>
    ''' Names held as strings are checked only at run time. Each must equal the field or column name
    ''' it selects, because a misspelt name still compiles and fails only when it is used.
    ''' </summary>
    Private Const FIELDNAME_INDEX As String = "ID"              ' database
    Private Const FIELDNAME_NAME As String = "Name"
    Private Const FIELDNAME_TIME As String = "Time"

    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As System.Data.DataTable

End Class
