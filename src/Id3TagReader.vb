''' <summary>
''' Reads the ID3 tag of an mp3 file: an ID3v2 tag (versions 2.2, 2.3 and 2.4) at the start of
''' the file, else an ID3v1 tag in its last 128 bytes. Fields the tag lacks stay "".
''' </summary>
Friend Class Id3TagReader

    Public Copyright As String = ""
    Public TrackName As String = ""
    Public TrackArtist As String = ""
    Public AlbumTitle As String = ""
    Public AlbumArtist As String = ""
    Public Genre As String = ""
    Public Publisher As String = ""
    Public Year As String = ""
    Public Subtitle As String = ""
    Public OriginalAlbumTitle As String = ""
    Public PartOfSet As String = ""
    Public Conductor As String = ""
    Public Lyricist As String = ""
    Public OriginalArtist As String = ""
    Public Mood As String = ""
    Public Key As String = ""
    Public TrackNumber As String = ""
    Public CompactDiscId As String = ""
    Public Composer As String = ""
    Public Comment As String = ""
    Public BeatsPerMinute As String = ""
    ''' <summary>
    ''' "ID3v2.3.0", "ID3v1" or "" when the file has no tag.
    ''' </summary>
    Public Id3Version As String = ""
    ''' <summary>
    ''' Picture type of the first attached picture (3 = front cover), -1 when there is none.
    ''' </summary>
    Public AttachedPictureType As Integer = -1
    Public AttachedPictureDescription As String = ""

    ''' <summary>
    ''' Reads the tag of Mp3Pathname at once, unless it is "".
    ''' </summary>
    Public Sub New(ByVal Mp3Pathname As String)
        If Mp3Pathname.Length > 0 Then ReturnMetadata(Mp3Pathname)
    End Sub

    ''' <summary>
    ''' Reads the tag into the fields. Returns "" on success, or why the file could not be read.
    ''' </summary>
    Public Function ReturnMetadata(ByVal Mp3Pathname As String) As String
        Try
            Dim Data() As Byte = IO.File.ReadAllBytes(Mp3Pathname)
            If MeReadV2(Data) = False AndAlso MeReadV1(Data) = False Then Return "No ID3 tag found in " & Mp3Pathname
            Return ""
        Catch ex As Exception
            Return "Unable to read " & Mp3Pathname & vbCrLf & vbCrLf & ex.Message
        End Try
    End Function

    Private Shared Function SyncSafe(ByVal D() As Byte, ByVal P As Integer) As Integer
        Return (D(P) And &H7F) << 21 Or (D(P + 1) And &H7F) << 14 Or (D(P + 2) And &H7F) << 7 Or (D(P + 3) And &H7F)
    End Function

    Private Function MeReadV2(ByVal Data() As Byte) As Boolean
        If Data.Length < 10 OrElse Text.Encoding.ASCII.GetString(Data, 0, 3) <> "ID3" Then Return False
        Dim Major As Integer = Data(3)
        If Major < 2 OrElse Major > 4 Then Return False
        Dim Flags As Integer = Data(5)
        Dim Size As Integer = Math.Min(SyncSafe(Data, 6), Data.Length - 10)
        Dim Tag(Size - 1) As Byte
        Array.Copy(Data, 10, Tag, 0, Size)
        ' Unsynchronisation of the whole tag (2.2, 2.3): FF 00 stands for FF.
        If (Flags And &H80) <> 0 AndAlso Major < 4 Then
            Dim L As New List(Of Byte)(Size)
            For I As Integer = 0 To Size - 1
                L.Add(Tag(I))
                If Tag(I) = &HFF AndAlso I + 1 < Size AndAlso Tag(I + 1) = 0 Then I += 1
            Next
            Tag = L.ToArray
        End If
        Id3Version = "ID3v2." & Major & "." & Data(4)
        Dim Pos As Integer = 0
        If (Flags And &H40) <> 0 AndAlso Major > 2 Then
            Pos = If(Major = 4, SyncSafe(Tag, 0), (CInt(Tag(0)) << 24 Or CInt(Tag(1)) << 16 Or CInt(Tag(2)) << 8 Or Tag(3)) + 4)
        End If
        Dim IdLen As Integer = If(Major = 2, 3, 4)
        Dim HeadLen As Integer = If(Major = 2, 6, 10)
        Do While Pos + HeadLen <= Tag.Length AndAlso Tag(Pos) <> 0
            Dim Id As String = Text.Encoding.ASCII.GetString(Tag, Pos, IdLen)
            Dim FrameSize As Integer
            If Major = 2 Then
                FrameSize = CInt(Tag(Pos + 3)) << 16 Or CInt(Tag(Pos + 4)) << 8 Or Tag(Pos + 5)
            ElseIf Major = 4 Then
                FrameSize = SyncSafe(Tag, Pos + 4)
            Else
                FrameSize = CInt(Tag(Pos + 4)) << 24 Or CInt(Tag(Pos + 5)) << 16 Or CInt(Tag(Pos + 6)) << 8 Or Tag(Pos + 7)
            End If
            Pos += HeadLen
            If FrameSize <= 0 OrElse Pos + FrameSize > Tag.Length Then Exit Do
            Dim F(FrameSize - 1) As Byte
            Array.Copy(Tag, Pos, F, 0, FrameSize)
            MeFrame(Id, F)
            Pos += FrameSize
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Text from B(Start) on in the ID3 encoding Enc (0 Latin-1, 1 UTF-16 with BOM, 2 UTF-16BE,
    ''' 3 UTF-8), up to its terminator; NextPos is the byte after the terminator.
    ''' </summary>
    Private Shared Function MeText(ByVal B() As Byte, ByVal Start As Integer, ByVal Enc As Integer, ByRef NextPos As Integer) As String
        Dim Wide As Boolean = (Enc = 1 OrElse Enc = 2)
        Dim E As Integer = Start
        Do While E < B.Length
            If Wide Then
                If E + 1 < B.Length AndAlso B(E) = 0 AndAlso B(E + 1) = 0 Then Exit Do
                E += 2
            Else
                If B(E) = 0 Then Exit Do
                E += 1
            End If
        Loop
        E = Math.Min(E, B.Length)
        NextPos = Math.Min(E + If(Wide, 2, 1), B.Length)
        Dim Len As Integer = E - Start
        If Len <= 0 Then Return ""
        Select Case Enc
            Case 1
                If Len >= 2 AndAlso B(Start) = &HFE AndAlso B(Start + 1) = &HFF Then Return Text.Encoding.BigEndianUnicode.GetString(B, Start + 2, Len - 2)
                If Len >= 2 AndAlso B(Start) = &HFF AndAlso B(Start + 1) = &HFE Then Return Text.Encoding.Unicode.GetString(B, Start + 2, Len - 2)
                Return Text.Encoding.Unicode.GetString(B, Start, Len)
            Case 2
                Return Text.Encoding.BigEndianUnicode.GetString(B, Start, Len)
            Case 3
                Return Text.Encoding.UTF8.GetString(B, Start, Len)
            Case Else
                Return Text.Encoding.GetEncoding(28591).GetString(B, Start, Len)
        End Select
    End Function

    Private Sub MeFrame(ByVal Id As String, ByVal F() As Byte)
        Dim NextPos As Integer
        Select Case Id
            Case "COMM", "COM"
                ' Encoding, language (3 bytes), short description, then the text.
                If F.Length < 5 OrElse Comment.Length > 0 Then Exit Sub
                MeText(F, 4, F(0), NextPos)
                Comment = MeText(F, NextPos, F(0), NextPos).Trim
            Case "APIC", "PIC"
                If F.Length < 5 OrElse AttachedPictureType >= 0 Then Exit Sub
                Dim P As Integer
                If Id = "PIC" Then
                    P = 4 ' encoding, 3-letter image format
                Else
                    MeText(F, 1, 0, P) ' encoding, MIME type (Latin-1)
                End If
                If P >= F.Length Then Exit Sub
                AttachedPictureType = F(P)
                AttachedPictureDescription = MeText(F, P + 1, F(0), NextPos).Trim
            Case "MCDI", "MCI"
                CompactDiscId = BitConverter.ToString(F).Replace("-", "")
            Case Else
                If Id.StartsWith("T") = False OrElse F.Length < 2 Then Exit Sub
                Dim S As String = MeText(F, 1, F(0), NextPos).Trim
                Select Case Id
                    Case "TCOP", "TCR" : Copyright = S
                    Case "TIT2", "TT2" : TrackName = S
                    Case "TPE1", "TP1" : TrackArtist = S
                    Case "TALB", "TAL" : AlbumTitle = S
                    Case "TPE2", "TP2" : AlbumArtist = S
                    Case "TCON", "TCO" : Genre = S
                    Case "TPUB", "TPB" : Publisher = S
                    Case "TYER", "TYE", "TDRC" : If Year.Length = 0 Then Year = S
                    Case "TIT3", "TT3" : Subtitle = S
                    Case "TOAL", "TOT" : OriginalAlbumTitle = S
                    Case "TPOS", "TPA" : PartOfSet = S
                    Case "TPE3", "TP3" : Conductor = S
                    Case "TEXT", "TXT" : Lyricist = S
                    Case "TOPE", "TOA" : OriginalArtist = S
                    Case "TMOO" : Mood = S
                    Case "TKEY", "TKE" : Key = S
                    Case "TRCK", "TRK" : TrackNumber = S
                    Case "TBPM", "TBP" : BeatsPerMinute = S
                    Case "TCOM", "TCM" : Composer = S
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' ID3v1: "TAG", title, artist, album (30 bytes each), year (4), comment (30; in v1.1 the last
    ''' byte is the track number when the one before it is 0) and a genre number.
    ''' </summary>
    Private Function MeReadV1(ByVal Data() As Byte) As Boolean
        If Data.Length < 128 Then Return False
        Dim P As Integer = Data.Length - 128
        If Text.Encoding.ASCII.GetString(Data, P, 3) <> "TAG" Then Return False
        Dim Latin As Text.Encoding = Text.Encoding.GetEncoding(28591)
        Dim Field = Function(Offset As Integer, Len As Integer) Latin.GetString(Data, P + Offset, Len).Split(ChrW(0))(0).Trim
        TrackName = Field(3, 30)
        TrackArtist = Field(33, 30)
        AlbumTitle = Field(63, 30)
        Year = Field(93, 4)
        Comment = Field(97, 30)
        If Data(P + 125) = 0 AndAlso Data(P + 126) <> 0 Then TrackNumber = CStr(Data(P + 126))
        If Data(P + 127) <> 255 Then Genre = "(" & Data(P + 127) & ")"
        Id3Version = "ID3v1"
        Return True
    End Function

End Class
