Imports csds2
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Imports Microsoft.Win32.SafeHandles
Imports System.Collections
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Xml
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.Utils
Imports Pelsaza.AudioX


Module MusicX

    Public Enum Mpc
        FADE_OUT
        LOOP_JUMP_TO_START
        PAUSE_OR_PLAY
        PLAY
        STOP_AND_REWIND
        REWIND
    End Enum

    Public Structure MpSoundTypeRecord
        Dim FileLoadedFlag As Boolean
        Dim UniqueId As Integer
        Dim AutoLoopOnFlag As Boolean
        Dim Title As String
        Dim LabelAndNumber As String
        Dim Artist As String
        Dim LabelId As Integer
        Dim Pathname As String
        Dim CueSheetPathname As String
        Dim LyricsPathname As String
        Dim SingerFlag As Boolean
        Dim RoundFlag As Boolean
        Dim PatterFlag As Boolean
        Dim OverallTempo As Short
        Dim BpmValueStr As String

        ''' <summary>
        ''' Resets only the String fields to "", which would otherwise be Nothing. Flags and numbers
        ''' keep their current values.
        ''' </summary>
        Sub Initialize()
            Title = ""
            LabelAndNumber = ""
            Artist = ""
            Pathname = ""
            CueSheetPathname = ""
            LyricsPathname = ""
            BpmValueStr = ""
        End Sub

    End Structure ' MpSoundTypeRecord


    Public Enum EnumMusicTrack
        Unknown
        SideA
        SideB
    End Enum

    Public Enum EnumDocViewType
        Document
        SquareCue
        Lyrics
        Url
        RoundCue
    End Enum

    Private Structure SoundFileTypeRecord
        Dim Extension As String
        Dim ProseName As String
    End Structure ' SoundFileTypeRecord

    Enum EnumPatOrSngSelectionType
        Undefined
        Patter
        Singer
        ''' <summary>
        ''' Negative values keep these apart from Undefined (0), Patter (1) and Singer (2).
        ''' </summary>
        AlwaysPatter = -1
        AlwaysSinger = -2
    End Enum

    Enum EnumMusicListType
        ''' <summary>
        ''' Starts at 1, so the default value 0 matches no list type. The others follow as 2 through
        ''' 5.
        ''' </summary>
        MusicHistory = 1
        MusicQueue
        SpecialEvents
        DatesMusicList  '  music list for a given date
        QuickList
    End Enum


    '======================================================================================
    Public Sub Id3TagReaderTest(ByVal Mp3Pathname As String)

        ' Shows the tag fields of one MP3 file in a pick list, after checking the extension and
        ' that the file exists.
        Const SUB_NAME As String = "Id3TagReaderTest"

        Try
            Dim s As String

            If FileRoutX.GetFileExtension(Mp3Pathname, True) <> ".MP3" Then
                MsgBox("Not MP3")
                Exit Sub
            End If

            If Not NorleniaMisc.ExistFile(Mp3Pathname) Then
                MsgBox("Not exist")
                Exit Sub
            End If

            Dim Id3taginfo As New Id3TagReader("")
            s = Id3taginfo.ReturnMetadata(Mp3Pathname)
            ' A non-empty result from ReturnMetadata is shown on its own, and the field list is
            ' skipped.
            If s.Length > 0 Then
                MsgBox(s)
                Exit Sub
            End If

            ' Entries start at index 1 and slot 0 stays unused. Adding more than 40 fields would
            ' throw, and the Catch below would report it.
            Dim C(40) As String ' Make it just long enough to contain the max array index value
            Dim NRec As Integer = 0

            ' Each row is "number:field:value", matching the three headings in ColTab. The leading
            ' number always equals the row's array index.
            NRec += 1 : C(NRec) = CStr(NRec) & ":Copyright:" & Id3taginfo.Copyright
            NRec += 1 : C(NRec) = CStr(NRec) & ":TrackName:" & Id3taginfo.TrackName
            NRec += 1 : C(NRec) = CStr(NRec) & ":TrackArtist:" & Id3taginfo.TrackArtist
            NRec += 1 : C(NRec) = CStr(NRec) & ":AlbumTitle:" & Id3taginfo.AlbumTitle
            NRec += 1 : C(NRec) = CStr(NRec) & ":AlbumArtist:" & Id3taginfo.AlbumArtist
            NRec += 1 : C(NRec) = CStr(NRec) & ":Genre:" & Id3taginfo.Genre
            NRec += 1 : C(NRec) = CStr(NRec) & ":Publisher:" & Id3taginfo.Publisher
            NRec += 1 : C(NRec) = CStr(NRec) & ":Year:" & Id3taginfo.Year
            NRec += 1 : C(NRec) = CStr(NRec) & ":Subtitle:" & Id3taginfo.Subtitle
            NRec += 1 : C(NRec) = CStr(NRec) & ":OriginalAlbumTitle:" & Id3taginfo.OriginalAlbumTitle
            NRec += 1 : C(NRec) = CStr(NRec) & ":PartOfSet:" & Id3taginfo.PartOfSet
            NRec += 1 : C(NRec) = CStr(NRec) & ":Conductor:" & Id3taginfo.Conductor
            NRec += 1 : C(NRec) = CStr(NRec) & ":Lyricist:" & Id3taginfo.Lyricist
            NRec += 1 : C(NRec) = CStr(NRec) & ":OriginalArtist:" & Id3taginfo.OriginalArtist
            NRec += 1 : C(NRec) = CStr(NRec) & ":Mood:" & Id3taginfo.Mood
            NRec += 1 : C(NRec) = CStr(NRec) & ":Key:" & Id3taginfo.Key
            NRec += 1 : C(NRec) = CStr(NRec) & ":TrackNumber:" & Id3taginfo.TrackNumber
            NRec += 1 : C(NRec) = CStr(NRec) & ":CompactDiscId:" & Id3taginfo.CompactDiscId
            NRec += 1 : C(NRec) = CStr(NRec) & ":Composer:" & Id3taginfo.Composer
            NRec += 1 : C(NRec) = CStr(NRec) & ":BeatsPerMinute:" & Id3taginfo.BeatsPerMinute
            NRec += 1 : C(NRec) = CStr(NRec) & ":OriginalArtist:" & Id3taginfo.OriginalArtist
            NRec += 1 : C(NRec) = CStr(NRec) & ":Comment:" & Id3taginfo.Comment
            NRec += 1 : C(NRec) = CStr(NRec) & ":Id3Version:" & Id3taginfo.Id3Version
            NRec += 1 : C(NRec) = CStr(NRec) & ":AttachedPictureType:" & CStr(Id3taginfo.AttachedPictureType)
            NRec += 1 : C(NRec) = CStr(NRec) & ":AttachedPictureDescription:" & Id3taginfo.AttachedPictureDescription

            Dim ColTab As String = "ID:Field:Value"


            Dim ReturnString As String = String.Empty
            Dim MultipleItemSelectedFlag As Boolean
            CollectionSelectRoutX.CollectionSelectItemFromStringArray("Id3TagReader - " & FileRoutX.FilenameFromPathname(Mp3Pathname), C, 1, NRec, ColTab, ReturnString, MultipleItemSelectedFlag, MyMsgBox2X.MMB2.DOWNLOAD_FROM_WEB, 1103, 0, "")


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub ' Id3TagReaderTest


    ''' <summary>
    ''' Asks before emptying the music queue. WasClearedFlag is True when the queue ended up empty
    ''' and False otherwise.
    ''' </summary>
    Public Sub MusicQueueConfirmAndClear(ByRef ParentForm As Form, ByRef WasClearedFlag As Boolean)

        Const SUB_NAME As String = "MusicQueueConfirmAndClear"

        ' Set before the Try so a cancel or any exception leaves the caller with False.
        WasClearedFlag = False
        Try
            ' An empty queue counts as cleared without asking, so the caller can carry on as if
            ' the user had confirmed.
            If MusicQueue.NRec <= 0 Then
                WasClearedFlag = True
                Exit Sub
            End If

            Dim S As String = PluralX.Plural(MusicQueue.NRec, "Item", 513) & "in music queue" & vbNewLine & vbNewLine & _
                "Clear the music queue?"

            ' DefaultButton2 makes Cancel the default, so pressing Enter does not clear the queue.
            Dim ReturnCode As MsgBoxResult = MyMsgBox2Owner(ParentForm, S, MsgBoxStyle.OkCancel Or _
                MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Clear", MMB2.MUSIC, 0, 0, 0, "", "", "")
            ' Any result other than OK, including closing the dialog, leaves the queue untouched.
            If ReturnCode <> vbOK Then Exit Sub

            MusicQueue.Clear()
            ' Set only after Clear returns, so an exception inside Clear leaves the flag False.
            WasClearedFlag = True

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub ' MusicQueueConfirmAndClear

End Module
