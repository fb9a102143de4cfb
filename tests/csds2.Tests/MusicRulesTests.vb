Imports csds2

' The rules the music jobs rest on: time and value formats, the ID3 tag reader and the media
' control (Mm*) routines of the Windows API player, on a small mp3 made for the test.
Public Class MusicRulesTests

    ''' <summary>
    ''' 83450 ms is 1 min 23.45 s, which width 8 shows with one decimal. Width 10 shows two
    ''' decimals, and 83456 ms gives 23.45 rather than 23.46, so that form truncates; TimeInSecToStr
    ''' rounds 83.456 s to 1:23.46. A negative time gives an empty string.
    ''' </summary>
    <Fact> Public Sub TimesAndValuesAreFormattedAndParsed()
        Assert.Equal("  1:23.4", MsecToStrX.MillisecondsToStr(83450, 8))
        Assert.Equal("   1:23.45", MsecToStrX.MillisecondsToStr(83456, 10))
        Assert.Equal("", MsecToStrX.MillisecondsToStr(-1, 8))
        Assert.Equal("1:23.46", MusicX.TimeInSecToStr(83.456F, 0))
        Assert.Equal(83.46F, MusicX.StrToTimeInSec("1:23.46"), 2)
        Assert.Equal(12.5F, MusicX.StrToTimeInSec("12.5"), 2)
        ' Text that is not a number parses to 0 rather than raising an error.
        Assert.Equal(0.0F, MusicX.StrToTimeInSec("abc"))
        Assert.Equal("2024-03-07", TimeConvertX.DateToYMD(New Date(2024, 3, 7, 14, 5, 9)))
        Assert.Equal("14:05:09", TimeConvertX.DateToHMS(New Date(2024, 3, 7, 14, 5, 9)))
        Assert.Equal("", TimeConvertX.DateToYMD(Nothing))
        ' The tempo asserts pair up: the rate 1.025 is the tempo value 105, which is shown as
        ' 102.5.
        Assert.Equal("102.5", MusicX.DeltaTempoToStr(105))
        Assert.Equal(105S, MusicX.MpSoundRateToTempo(1.025F))
        Assert.Equal("+3.5", MusicX.PitchToStr(35))
        Assert.Equal("-1.0", MusicX.PitchToStr(-10))
        ' BPM is kept in tenths, so 1285 is 128.5, and 0 means none. Balance counts from 50, so 30
        ' is Left 20.
        Assert.Equal("128.5", MusicX.BpmToStr(1285))
        Assert.Equal("", MusicX.BpmToStr(0))
        Assert.Equal("Left 20", MusicX.BalanceToStr(30))
        Assert.Equal("Center", MusicX.BalanceToStr(50))
    End Sub

    ''' <summary>
    ''' Phases become Roman numerals, and 0 gives an empty string; a key out of range, such as -1,
    ''' gives ?.
    ''' </summary>
    <Fact> Public Sub PhasesRhythmsAndKeysHaveNames()
        Assert.Equal("IV", PhaseRatingRhythmX.PhaseToStr(4))
        Assert.Equal("Phase IV", PhaseRatingRhythmX.PhaseToFancyStr(4, 0))
        Assert.Equal("", PhaseRatingRhythmX.PhaseToStr(0))
        Assert.Equal("Waltz", PhaseRatingRhythmX.RhythmToStr(1))
        Assert.Equal(12, PhaseRatingRhythmX.RhythmArrayGetCount())
        Assert.Equal("C", PhaseRatingRhythmX.KeyOfToStr(1))
        Assert.Equal("Gm", PhaseRatingRhythmX.KeyOfToStr(42))
        Assert.Equal("F#", PhaseRatingRhythmX.KeyOfToStr(33))
        Assert.Equal("?", PhaseRatingRhythmX.KeyOfToStr(-1))
    End Sub

    ''' <summary>
    ''' Builds one ID3v2.3 frame: the four-character ID, the body size as four big-endian bytes
    ''' (v2.3 frame sizes are not synchsafe), two zero flag bytes, then the body.
    ''' </summary>
    Private Shared Function Frame23(ByVal Id As String, ByVal Body As Byte()) As Byte()
        Dim L As New List(Of Byte)(Text.Encoding.ASCII.GetBytes(Id))
        L.AddRange({CByte(Body.Length >> 24), CByte((Body.Length >> 16) And 255), CByte((Body.Length >> 8) And 255), CByte(Body.Length And 255), 0, 0})
        L.AddRange(Body)
        Return L.ToArray
    End Function

    ''' <summary>
    ''' An mp3 of 100 silent frames (128 kbps, 44.1 kHz: 2.61 s) with an ID3v2.3 tag.
    ''' </summary>
    Friend Shared Function MakeMp3(ByVal Title As String) As String
        Dim Tag As New List(Of Byte)
        ' Encoding byte 1 is UTF-16 with a byte order mark. FF FE with Encoding.Unicode makes the
        ' text little-endian, so the é reaches the reader intact.
        Dim T As New List(Of Byte)({1, &HFF, &HFE})
        T.AddRange(Text.Encoding.Unicode.GetBytes(Title))
        Tag.AddRange(Frame23("TIT2", T.ToArray))
        Tag.AddRange(Frame23("TPE1", New Byte() {0}.Concat(Text.Encoding.ASCII.GetBytes("Test Artist")).ToArray))
        ' A COMM body is the encoding byte, a three-byte language code, an empty description ended
        ' by a zero byte, then the comment text.
        Tag.AddRange(Frame23("COMM", New Byte() {0, 101, 110, 103, 0}.Concat(Text.Encoding.ASCII.GetBytes("A comment")).ToArray))
        Tag.AddRange(Frame23("TBPM", New Byte() {0}.Concat(Text.Encoding.ASCII.GetBytes("128")).ToArray))
        Tag.AddRange(Frame23("TCOM", New Byte() {0}.Concat(Text.Encoding.ASCII.GetBytes("Some Composer")).ToArray))
        Dim F As New List(Of Byte)(Text.Encoding.ASCII.GetBytes("ID3"))
        ' The tag size is synchsafe, seven bits a byte, and leaves out the 10-byte header. Only
        ' the low two bytes are filled, so the tag must stay under 16384 bytes.
        F.AddRange({3, 0, 0, 0, 0, CByte(Tag.Count >> 7), CByte(Tag.Count And &H7F)})
        F.AddRange(Tag)
        ' Each frame is 144 × 128000 / 44100 = 417 bytes, and Fr(416) has 417 elements. 100 frames
        ' of 1152 samples last 115200 / 44100 = 2.61 s, the duration the media test expects.
        For I As Integer = 1 To 100
            Dim Fr(416) As Byte
            Fr(0) = &HFF : Fr(1) = &HFB : Fr(2) = &H90 : Fr(3) = &H64
            F.AddRange(Fr)
        Next
        Dim P As String = IO.Path.Combine(IO.Path.GetTempPath(), "csdsT" & Guid.NewGuid.ToString("N").Substring(0, 8) & ".mp3")
        IO.File.WriteAllBytes(P, F.ToArray)
        Return P
    End Function

    <Fact> Public Sub Id3TagIsRead()
        Dim P As String = MakeMp3("Héllo Song")
        Dim R As New Id3TagReader("")
        Assert.Equal("", R.ReturnMetadata(P))
        Assert.Equal("ID3v2.3.0", R.Id3Version)
        Assert.Equal("Héllo Song", R.TrackName)
        Assert.Equal("Test Artist", R.TrackArtist)
        Assert.Equal("A comment", R.Comment)
        Assert.Equal("128", R.BeatsPerMinute)
        Assert.Equal(-1, R.AttachedPictureType)
        Assert.NotEqual("", New Id3TagReader("").ReturnMetadata(P & ".missing"))
        ' The field list of the tag (a music list's Id3TagReader Test): the composer in its row
        Dim Rows As New Dictionary(Of String, String)
        ' Timer ticks come through the message loop, so they run only while Id3TagReaderTest pumps
        ' messages for its list window. Each tick maps Text to Extra2 for every row and closes the
        ' window so the call can return.
        Dim T As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               For Each L As frmCollectionSelectItem In Windows.Forms.Application.OpenForms.OfType(Of frmCollectionSelectItem).ToList()
                                   ' A hidden window, or one whose grid is still empty, waits for
                                   ' a later tick.
                                   If Not L.Visible OrElse L.GridView1.RowCount = 0 Then Continue For
                                   For Row As Integer = 0 To L.GridView1.RowCount - 1
                                       Rows(Convert.ToString(L.GridView1.GetRowCellValue(Row, "Text"))) = Convert.ToString(L.GridView1.GetRowCellValue(Row, "Extra2"))
                                   Next
                                   L.BeginInvoke(New Windows.Forms.MethodInvoker(AddressOf L.Close))
                               Next
                           End Sub
        T.Start()
        MusicX.Id3TagReaderTest(P)
        T.Stop()
        Assert.Equal("Some Composer", Rows("Composer"))
        Assert.Equal("A comment", Rows("Comment"))
    End Sub

    <Fact> Public Sub MediaControlPlaysPausesAndStopsAtTheEnd()
        Dim P As String = MakeMp3("Clip")
        Dim Ok As Boolean
        MmRoutX.MmOpen(0, "TestAlias", P, "MPEGVideo", Ok, 1)
        Assert.True(Ok)
        Assert.Equal(2.61, MmRoutX.MmGetDurationSec("TestAlias", False, 0), 2)
        Assert.Equal(MediaConstants.MediaStatus.STOPPED, MmRoutX.MmGetStatus("TestAlias"))
        MmRoutX.MmJustPlay("TestAlias")
        ' After 300 ms of play the position must be past 200, and while paused it must not move.
        Threading.Thread.Sleep(300)
        Assert.Equal(MediaConstants.MediaStatus.PLAYING, MmRoutX.MmGetStatus("TestAlias"))
        MmRoutX.MmPause("TestAlias")
        Dim Pos As Double = MmRoutX.MmGetFramePosition("TestAlias")
        Assert.True(Pos > 200)
        Threading.Thread.Sleep(200)
        Assert.Equal(Pos, MmRoutX.MmGetFramePosition("TestAlias"), 0)
        MmRoutX.MmResume("TestAlias")
        ' The jump lands near the end of the 2.61 s clip, so 400 ms of play runs off the end and
        ' the status returns to STOPPED on its own.
        MmRoutX.MmJumpToFrame("TestAlias", 2500, 1)
        Threading.Thread.Sleep(400)
        Assert.Equal(MediaConstants.MediaStatus.STOPPED, MmRoutX.MmGetStatus("TestAlias"))
        MmRoutX.MmStopAndRewind("TestAlias")
        Assert.Equal(0.0, MmRoutX.MmGetFramePosition("TestAlias"))
        MmRoutX.MmOpen(0, "TestAlias2", P & ".missing", "MPEGVideo", Ok, 1)
        Assert.False(Ok)
        ' Once all devices are closed the alias is no longer known, so its status is ERROR.
        MmRoutX.MmCloseAll()
        Assert.Equal(MediaConstants.MediaStatus.ERROR, MmRoutX.MmGetStatus("TestAlias"))
    End Sub

End Class
