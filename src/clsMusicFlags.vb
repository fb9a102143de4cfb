''' <description>
''' Music Item Flags Class
''' </description>
Friend Class clsMusicFlags
    ''' <summary>
    ''' Each flag set is held as Short words 1 to 6, with word 0 unused. That gives 6 x 16 = 96 bit
    ''' positions, numbered 0 to 95.
    ''' </summary>
    Public Const BIT_MASK_LAST_ARRAY_INDEX As Integer = 6
    Private NMusicFlag As Integer
    ''' <summary>
    ''' Slots 1 to NMusicFlag hold the flag table. Neither DatabaseRead nor DatabaseUpdateByBitIndex
    ''' ever fills slot 0.
    ''' </summary>
    Private MusicFlag(96) As DatabaseCsdsX.MusicFlagRecord
    Public Sub DatabaseInit()
        Dim Ind As Integer
        Try
            ' Every slot, including 0 and any beyond the old count, is reset before the table is
            ' reloaded.
            For Ind = 0 To 96
                MusicFlag(Ind) = Nothing
                MusicFlag(Ind).Initialize()
            Next
            With Csds2X.MusicDatabase
                ' These database calls run before DatabaseRead, so the table is loaded from the
                ' records as they stand after them.
                Call .GenreFlagsFixNeg()
                Call .GenreFlagsVerifyIntrinsicFlag("Patter", "P", 1, False)
                Call .GenreFlagsVerifyIntrinsicFlag("Singer", "S", 2, False)
                Call .GenreFlagsVerifyIntrinsicFlag("Round", "R", 8, False)
                Call .GenreFlagsVerifyIntrinsicFlag("Line", "L", 16, True)
                Call .GenreFlagsVerifyIntrinsicFlag("Sing-Along", "A", 32, True)
            End With
            DatabaseRead()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub DatabaseRead()
        Dim rs As dao.Recordset
        Try
            rs = Csds2X.MusicDatabase.GenreBegin()
            ' Resetting the count makes the read replace the table rather than add to it. Records
            ' fill the slots from 1.
            NMusicFlag = 0
            Do Until rs.EOF
                NMusicFlag += 1
                Call Csds2X.MusicDatabase.GenreReadRecord(rs, MusicFlag(NMusicFlag))
                rs.MoveNext()
            Loop
            Call Csds2X.MusicDatabase.GenreEnd(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub DatabaseWrite()
        Dim rs As dao.Recordset
        Dim Ind As Integer
        Try
            ' Stored flags are cleared before slots 1 to NMusicFlag are written, so a flag dropped
            ' from the table is not written back.
            Call Csds2X.MusicDatabase.GenreFlagsClear()
            rs = Csds2X.MusicDatabase.GenreBegin
            For Ind = 1 To NMusicFlag
                Call Csds2X.MusicDatabase.GenreWriteRecord(rs, MusicFlag(Ind), True)
            Next 'Ind
            Call Csds2X.MusicDatabase.GenreEnd(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Function BitValueToStr(ByRef MusicRec As DatabaseCsdsX.MusicRecord, ByVal OptionMask As Short) As String
        Dim NFlagList As Integer
        Dim FlagList() As String
        Dim UseProseNamesFlag As Boolean
        Dim Ind1 As Integer
        Dim Ind2 As Integer
        Dim Result As System.Text.StringBuilder
        Dim Ind As Integer
        Try
            ' Option bit 1 uses prose names only when the user setting allows it. Bit 2 forces
            ' them regardless of the setting.
            UseProseNamesFlag = CSDS1.MusicSettings.UseGenreProseNamesFlag And ((OptionMask And 1) <> 0)
            If (OptionMask And 2) <> 0 Then
                UseProseNamesFlag = True
            End If
            ReDim FlagList(96)
            NFlagList = 0
            For Ind1 = 1 To NMusicFlag
                With MusicFlag(Ind1)
                    For Ind2 = 1 To BIT_MASK_LAST_ARRAY_INDEX
                        If (MusicRec.FlagMask(Ind2) And .BitMask(Ind2)) <> 0 Then
                            NFlagList = NFlagList + 1
                            If UseProseNamesFlag Then
                                FlagList(NFlagList) = .ProseName
                            Else
                                FlagList(NFlagList) = .Abbreviation
                            End If
                            ' Exit For stops at the first matching word, so a flag is listed only
                            ' once even if it shares bits with the track in several words.
                            Exit For
                        End If 'If (MusicRec.FlagMask(Ind2) And .BitMask(Ind2)) <> 0 Then
                    Next Ind2 'bitmasks
                End With 'MusicFlag(Ind1)
            Next Ind1 'flags

            Select Case NFlagList
                Case 0
                    Return ""
                Case 1
                    Return FlagList(1)
                Case Else
                    Result = New System.Text.StringBuilder
                    ' Sorting starts at index 1 because the list is 1-based. The order is
                    ' case-insensitive under the current culture.
                    System.Array.Sort(FlagList, 1, NFlagList, System.StringComparer.CurrentCultureIgnoreCase)
                    For Ind = 1 To NFlagList
                        If Ind > 1 Then
                            Result.Append(", ")
                        End If 'If Ind > 1 Then
                        Result.Append(FlagList(Ind))
                    Next Ind 'flags
                    Return Result.ToString
            End Select 'Select Case NFlagList
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return ""
    End Function
    Public Function BitIndexToProseName(ByVal BitIndex As Integer) As String
        Dim ScratchMask As Short
        Dim GenreBitMask() As Short
        Dim FlagIndex As Integer
        Dim Ind As Integer
        Try
            ReDim GenreBitMask(BIT_MASK_LAST_ARRAY_INDEX)
            BitIndexToBitValue(BitIndex, GenreBitMask)
            For FlagIndex = 1 To NMusicFlag
                With MusicFlag(FlagIndex)
                    ScratchMask = 0
                    For Ind = 1 To BIT_MASK_LAST_ARRAY_INDEX
                        ScratchMask = ScratchMask Or (GenreBitMask(Ind) And .BitMask(Ind))
                    Next Ind
                    If ScratchMask <> 0 Then
                        ' Option 8 drops the bracketed abbreviation, so this returns the prose
                        ' name alone. An empty result means no flag owns the bit, and
                        ' UnusedBitIndex relies on that.
                        Return FlagIndexToIdStr(FlagIndex, 8)
                    End If
                End With 'MusicFlag(FlagIndex)
            Next FlagIndex
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return ""
    End Function
    Private Function BitValueToAbbreviation(ByVal BitMask() As Short) As String
        Dim ScratchMask As Short
        Dim Result As New System.Text.StringBuilder
        Dim FlagIndex, Ind As Integer
        Try
            For FlagIndex = 1 To NMusicFlag
                With MusicFlag(FlagIndex)
                    ScratchMask = 0
                    For Ind = 1 To BIT_MASK_LAST_ARRAY_INDEX
                        ScratchMask = ScratchMask Or (BitMask(Ind) And .BitMask(Ind))
                    Next Ind
                    If ScratchMask <> 0 Then
                        If (Result.Length > 0) Then
                            Result.Append(", ")
                        End If
                        ' Option 12 (4 + 8) gives the abbreviation alone. Names are joined in
                        ' table order, not sorted.
                        Result.Append(FlagIndexToIdStr(FlagIndex, 12))
                    End If
                End With 'MusicFlag(FlagIndex)
            Next FlagIndex
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return Result.ToString
    End Function
    Public Function BitIndexToAbbreviation(ByVal BitIndex As Integer) As String
        Try
            Dim BitMask(BIT_MASK_LAST_ARRAY_INDEX) As Short
            Call BitIndexToBitValue(BitIndex, BitMask)
            Return BitValueToAbbreviation(BitMask)
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' The result replaces FlagMask words 1 to 6. Unknown abbreviations are ignored, and repeats
    ''' are harmless because masks are ORed.
    ''' </summary>
    Public Sub AbbrevListToFlags(ByVal AbbrevList As String, ByRef FlagMask() As Short)
        Dim Abbrev As String
        Dim Tokens() As String
        Dim TokenIndex, FlagListIndex, Ind As Integer
        Try
            For Ind = 1 To BIT_MASK_LAST_ARRAY_INDEX
                FlagMask(Ind) = 0
            Next Ind
            Tokens = FindTok3X.FindTok3(AbbrevList, ", ", FindTok3X.FindTok.NoQuoteMarks)
            For TokenIndex = 1 To Tokens.Length - 1
                Abbrev = Tokens(TokenIndex)
                For FlagListIndex = 1 To NMusicFlag
                    With MusicFlag(FlagListIndex)
                        If Abbrev = .Abbreviation Then
                            For Ind = 1 To BIT_MASK_LAST_ARRAY_INDEX
                                FlagMask(Ind) = FlagMask(Ind) Or .BitMask(Ind)
                            Next Ind
                        End If
                    End With 'MusicFlag FlagListIndex
                Next FlagListIndex

            Next TokenIndex 'Tokens
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub
    Public Function FlagIndexToBitIndex(ByVal FlagIndex As Integer) As Integer
        ' Returns -1 unless the flag's mask has exactly one bit set.
        Return BitValueToBitIndex(MusicFlag(FlagIndex).BitMask)
    End Function
    ''' <summary>
    ''' Returns the first table slot whose mask holds BitIndex. Returns -1 for a negative index or
    ''' when no flag owns the bit.
    ''' </summary>
    Private Function BitIndexToFlagIndex(ByVal BitIndex As Integer) As Integer
        Dim BitValue As Short
        Dim Ind2 As Integer
        Dim Ind As Integer
        Try
            If BitIndex < 0 Then
                Return -1 '(none)
            End If
            Select Case BitIndex Mod 16
                Case 0 : BitValue = 1
                Case 1 : BitValue = 2
                Case 2 : BitValue = 4
                Case 3 : BitValue = 8
                Case 4 : BitValue = 16
                Case 5 : BitValue = 32
                Case 6 : BitValue = 64
                Case 7 : BitValue = 128
                Case 8 : BitValue = 256
                Case 9 : BitValue = 512
                Case 10 : BitValue = 1024
                Case 11 : BitValue = 2048
                Case 12 : BitValue = 4096
                Case 13 : BitValue = 8192
                Case 14 : BitValue = 16384
                Case 15 : BitValue = -32768
            End Select
            Ind2 = BitIndex \ 16 + 1
            For Ind = 1 To NMusicFlag
                If MusicFlag(Ind).BitMask(Ind2) And BitValue Then
                    Return Ind
                End If
            Next Ind
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function
    ''' <summary>
    ''' Builds the one-bit mask for BitIndex, which must be 0 to 95. Above 95 the word index passes
    ''' 6.
    ''' </summary>
    Public Sub BitIndexToBitValue(ByVal BitIndex As Integer, ByRef BitMask() As Short)
        Dim Ind2 As Integer
        Dim BitValue As Short
        ' All words are cleared first, so the result has exactly one bit set.
        For Ind2 = 1 To BIT_MASK_LAST_ARRAY_INDEX
            BitMask(Ind2) = 0
        Next Ind2
        ' Bit index 37 maps to word 37 \ 16 + 1 = 3 with value 2 ^ (37 Mod 16) = 32. Bit 15 of
        ' each word is written as -32768 because Short is signed.
        Select Case BitIndex Mod 16
            Case 0 : BitValue = 1
            Case 1 : BitValue = 2
            Case 2 : BitValue = 4
            Case 3 : BitValue = 8
            Case 4 : BitValue = 16
            Case 5 : BitValue = 32
            Case 6 : BitValue = 64
            Case 7 : BitValue = 128
            Case 8 : BitValue = 256
            Case 9 : BitValue = 512
            Case 10 : BitValue = 1024
            Case 11 : BitValue = 2048
            Case 12 : BitValue = 4096
            Case 13 : BitValue = 8192
            Case 14 : BitValue = 16384
            Case 15 : BitValue = -32768
        End Select
        Ind2 = BitIndex \ 16 + 1
        BitMask(Ind2) = BitValue
    End Sub
    ''' <summary>
    ''' OptionMask bits: 1 doubles the separator, 2 pads the prose name to the longest one, 4 puts
    ''' the abbreviation first, and 8 drops the bracketed second name. For Patter/P, 0 gives "Patter
    ''' (P)", 4 gives "P (Patter)", 8 gives "Patter" and 12 gives "P".
    ''' </summary>
    Public Function FlagIndexToIdStr(ByVal FlagIndex As Integer, ByVal OptionMask As Short) As String
        Dim Sep As String
        Dim Abbrev, ProseName As String
        FlagIndexToIdStr = ""
        Try
            With MusicFlag(FlagIndex)
                If OptionMask And 2 Then
                    ProseName = JustifyRoutX.LeftJustify(.ProseName, MaxLenProseName())
                Else
                    ProseName = .ProseName
                End If
                Abbrev = .Abbreviation

                If OptionMask And 1 Then
                    Sep = "  "
                Else
                    Sep = " "
                End If

                If OptionMask And 4 Then
                    FlagIndexToIdStr = Abbrev
                Else
                    FlagIndexToIdStr = ProseName
                End If

                If (OptionMask And 8) = 0 Then
                    If OptionMask And 4 Then
                        FlagIndexToIdStr = FlagIndexToIdStr & Sep & "(" & ProseName & ")"
                    Else
                        FlagIndexToIdStr = FlagIndexToIdStr & Sep & "(" & .Abbreviation & ")"
                    End If
                End If
            End With 'MusicFlag(FlagIndex)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Reads only word 1. Masks 1, 2 and 8 are the values given for Patter, Singer and Round in
    ''' DatabaseInit.
    ''' </summary>
    Public Sub MusicDetermineSpecialFlags(ByVal PassedFlags1 As Short, ByRef PatterFlag As Boolean, ByRef SingerFlag As Boolean, ByRef RoundFlag As Boolean, ByVal OptionMask As Short)

        ' Option bit 4 forces PatterFlag off whatever the word holds.
        If OptionMask And 4 Then
            PatterFlag = False
        Else
            PatterFlag = (PassedFlags1 And 1) <> 0
        End If
        SingerFlag = (PassedFlags1 And 2) <> 0
        RoundFlag = (PassedFlags1 And 8) <> 0
    End Sub

    Public Sub EditFlagsByMusicUniqueId( _
        ByVal CurForm As Windows.Forms.Form, _
        ByVal UniqueId As Integer, _
        ByRef ModifiedFlag As Boolean)

        Dim ReturnValue As MsgBoxResult
        Dim FlagsModified As Boolean
        Dim Found As Boolean
        Dim MusicRec As DatabaseCsdsX.MusicRecord
        Dim EditForm As frmMusicItemFlags
        Dim Ind As Integer

        ' ModifiedFlag stays False when the track is not found, the dialog is cancelled, nothing
        ' changed, or an exception occurs.
        ModifiedFlag = False
        Try
            MusicRec = Csds2X.MusicDatabase.RecordReadByUniqueId(UniqueId, Found, 0)
            If Not Found Then
                Exit Sub
            End If
            EditForm = New frmMusicItemFlags
            EditForm.ItemTitle = MusicX.MusicGetIdStr(MusicRec)
            ' The literal 6 here matches BIT_MASK_LAST_ARRAY_INDEX.
            For Ind = 1 To 6
                EditForm.FlagMask(Ind) = MusicRec.FlagMask(Ind)
            Next Ind
            EditForm.ShowDialog()
            ReturnValue = EditForm.ReturnValue
            FlagsModified = EditForm.ModifiedFlag

            ' The form's masks are copied back only on OK. The record is written only when the
            ' form also reports a change.
            If ReturnValue = MsgBoxResult.Ok Then
                For Ind = 1 To 6
                    MusicRec.FlagMask(Ind) = EditForm.FlagMask(Ind)
                Next Ind
            End If

            EditForm.Dispose()
            EditForm = Nothing

            If ReturnValue = MsgBoxResult.Ok Then
                If FlagsModified Then
                    Call Csds2X.MusicDatabase.RecordWriteByUniqueId(MusicRec, 0)
                    ModifiedFlag = True
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the longest prose name length in the table, or 0 when the table is empty.
    ''' FlagIndexToIdStr option 2 pads names to this length.
    ''' </summary>
    Private Function MaxLenProseName() As Integer
        Dim Ind, TestLen As Integer
        Try
            MaxLenProseName = 0
            For Ind = 1 To NMusicFlag
                TestLen = MusicFlag(Ind).ProseName.Length
                If TestLen > MaxLenProseName Then
                    MaxLenProseName = TestLen
                End If
            Next Ind
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Parses the same way as AbbrevListToFlags. Each abbreviation that matches no flag is appended
    ''' to ErrorStr with the track's unique ID, and matching flags are still applied.
    ''' </summary>
    Friend Sub MusicRecSetFlagsByAbbreviationList( _
            ByRef MusicRec As DatabaseCsdsX.MusicRecord, _
            ByRef LineStr As String, _
            ByRef ErrorStr As String)
        Dim Abbrev As String
        Dim GenreFlagFoundFlag As Boolean
        Dim GenreIndex As Integer
        Dim Tokens() As String
        Dim Ind As Integer
        Dim Ind2 As Integer
        Try
            For Ind = 1 To 6
                MusicRec.FlagMask(Ind) = 0
            Next Ind
            Tokens = FindTok3X.FindTok3(LineStr, ", ", FindTok3X.FindTok.NoQuoteMarks)
            For Ind = 1 To Tokens.Length - 1
                Abbrev = Tokens(Ind)
                'now look for the genre by abbreviation
                GenreFlagFoundFlag = False
                For GenreIndex = 1 To NMusicFlag
                    With MusicFlag(GenreIndex)
                        If Abbrev = .Abbreviation Then
                            For Ind2 = 1 To 6
                                MusicRec.FlagMask(Ind2) = MusicRec.FlagMask(Ind2) Or .BitMask(Ind2)
                            Next
                            GenreFlagFoundFlag = True
                        End If
                    End With 'MusicFlag(GenreIndex)
                Next GenreIndex
                If Not GenreFlagFoundFlag Then
                    Call NorleniaMisc.ErrorStrAppend( _
                        ErrorStr, _
                        "Flag not found: " & Abbrev & " in " & LineStr, _
                        "Unique ID = " & MusicRec.UniqueId, _
                        "")
                End If
            Next Ind
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Function NFlag() As Integer
        Return NMusicFlag
    End Function
    Public Function MaxNFlag() As Integer
        ' 96 = 6 words x 16 bits.
        Return 96
    End Function

    ''' <summary>
    ''' Returns the lowest bit index that no flag owns, or -1 when all 96 are taken.
    ''' </summary>
    Public Function UnusedBitIndex() As Integer
        Dim BitIndex As Integer
        Try
            For BitIndex = 0 To 95
                If BitIndexToProseName(BitIndex).Length <= 0 Then
                    Return BitIndex
                End If
            Next BitIndex
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function
    Public Sub DatabaseClear()
        ' Only the count is reset. Old slot contents stay but fall outside 1 to NMusicFlag, so
        ' they are ignored.
        NMusicFlag = 0
    End Sub
    Public Sub DatabaseUpdateByBitIndex( _
            ByVal ProseName As String, _
            ByVal Abbreviation As String, _
            ByVal BitIndex As Integer)
        Dim ScratchMask() As Short
        Dim FlagIndex, Ind As Integer
        Try
            ReDim ScratchMask(BIT_MASK_LAST_ARRAY_INDEX)
            Call BitIndexToBitValue(BitIndex, ScratchMask)
            ' An existing flag that owns the bit is overwritten in place. Otherwise the flag is
            ' appended as slot NMusicFlag + 1.
            FlagIndex = BitIndexToFlagIndex(BitIndex)
            If FlagIndex = -1 Then
                NMusicFlag = NMusicFlag + 1
                FlagIndex = NMusicFlag
            End If
            With MusicFlag(FlagIndex)
                For Ind = 1 To BIT_MASK_LAST_ARRAY_INDEX
                    ' The stored mask is replaced by the single bit, dropping any other bits the
                    ' slot held.
                    .BitMask(Ind) = ScratchMask(Ind)
                Next Ind
                .ProseName = ProseName
                .Abbreviation = Abbreviation
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub DatabaseDeleteByBitIndex(ByVal BitIndex As Integer)
        Dim FlagIndex As Integer
        Try
            FlagIndex = BitIndexToFlagIndex(BitIndex)
            If FlagIndex <= -1 Then
                Exit Sub
            End If
            ' The last slot is moved into the hole, so table order changes after a delete.
            ' Deleting the last slot only lowers the count.
            If FlagIndex < NMusicFlag Then
                MusicFlag(FlagIndex) = MusicFlag(NMusicFlag)
                MusicFlag(NMusicFlag) = Nothing
                MusicFlag(NMusicFlag).Initialize()
            End If
            NMusicFlag = NMusicFlag - 1
            ' The whole table is written at once. DatabaseUpdateByBitIndex, by contrast, changes
            ' only the in-memory table.
            Call DatabaseWrite()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Function BitValueToBitIndex(ByVal BitMask() As Short) As Integer
        Dim FoundBitNumber, FoundInd As Integer, BitValue As Short, NFoundCount As Integer
        Dim Ind2 As Integer
        Try
            NFoundCount = 0
            For Ind2 = 1 To BIT_MASK_LAST_ARRAY_INDEX
                BitValue = BitMask(Ind2)
                If BitValue And 1 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 0
                    FoundInd = Ind2
                End If
                If BitValue And 2 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 1
                    FoundInd = Ind2
                End If
                If BitValue And 4 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 2
                    FoundInd = Ind2
                End If
                If BitValue And 8 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 3
                    FoundInd = Ind2
                End If
                If BitValue And 16 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 4
                    FoundInd = Ind2
                End If
                If BitValue And 32 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 5
                    FoundInd = Ind2
                End If
                If BitValue And 64 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 6
                    FoundInd = Ind2
                End If
                If BitValue And 128 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 7
                    FoundInd = Ind2
                End If
                If BitValue And 256 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 8
                    FoundInd = Ind2
                End If
                If BitValue And 512 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 9
                    FoundInd = Ind2
                End If
                If BitValue And 1024 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 10
                    FoundInd = Ind2
                End If
                If BitValue And 2048 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 11
                    FoundInd = Ind2
                End If
                If BitValue And 4096 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 12
                    FoundInd = Ind2
                End If
                If BitValue And 8192 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 13
                    FoundInd = Ind2
                End If
                If BitValue And 16384 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 14
                    FoundInd = Ind2
                End If
                ' -32768 tests bit 15, the sign bit of a Short.
                If BitValue And -32768 Then
                    NFoundCount = NFoundCount + 1
                    FoundBitNumber = 15
                    FoundInd = Ind2
                End If
            Next Ind2
            ' Only a mask with exactly one bit set has an index. No bits or several bits return
            ' -1. Example: BitMask(3) = 32 alone gives 5 + 16 * (3 - 1) = 37.
            If NFoundCount = 1 Then
                Return (FoundBitNumber + 16 * (FoundInd - 1))
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function
End Class
