Module DanceOldDatabaseStructure

   'CSDS Database Structure - OLD Version 5/26/99

   '*************************************************************************
   Private Const OLD_DV_FRAME_SEQ_UNUSED_FIRST As Integer = 0
   Private Const OLD_DV_FRAME_SEQ_UNUSED_LAST As Integer = 9

   ''' <summary>
   ''' Every record in a .DNC file is this length, not only the first. The file is opened with this
   ''' record length and each record is read into a buffer of this size.
   ''' </summary>
   Private Const OLD_DANCE_NBYTES_FIRST_RECORD As Integer = 436

   Private Const OLD_DANCE_MAXLEN_DESCRIPTION As Integer = 46
   Private Const OLD_DANCE_MAXLEN_FRAME_TITLE As Integer = 20

   ''' <summary>
   ''' RecordType values for records 2 onward. They decide which fields of OldDanceRecord mean
   ''' anything.
   ''' </summary>
   Private Const DRRT_DATE_EXCLUDED As Short = 0
   Private Const DRRT_DOCUMENT_INFO As Short = 1
   Private Const DRRT_DANCE_INFO As Short = 2


   Private Const OLD_DANCE_MAX_N_DOCUMENT As Short = 10

   Private Const OLD_DANCE_MAXLEN_GROUP_NAME As Short = 32
   Private Const OLD_DANCE_MAXLEN_LOCATION As Short = 32
   Private Const OLD_DANCE_MAXLEN_DOC_TITLE As Short = 30
   Private Const OLD_DANCE_MAXLEN_DOC_PATHNAME As Short = 216

   ''' <summary>
   ''' Flag bits in OldDanceFrameRecord.FlagMask. Only the used bit is read during conversion.
   ''' </summary>
   Private Const DNC_SEQ_IS_USED_BIT As Short = 1
   Private Const DNC_SEQ_IS_HELD_BIT As Short = 2


   ''' <summary>
   ''' Length of one .FRM record: 8 + 4 + 2 + 2 + 4 + 4 + 10 = 34 bytes.
   ''' </summary>
   Private Const LEN_DANCE_FRAME_RECORD As Integer = 34
   ''' <summary>
   ''' In-memory form of record 1 of a .DNC file. Its fields are laid out as 46 + 3*2 + 10*20 + 10*8
   ''' + 10*4 + 10*4 + 4 + 2*2 + 10*1 + 3*2 = 436 bytes, which matches
   ''' OLD_DANCE_NBYTES_FIRST_RECORD.
   ''' </summary>
   Private Structure OldDanceFirstRecord
      Public DanceDescription As String                      'Data for dance as it exists
      Public LeftFrameIndex As Short
      Public RightFrameIndex As Short
      Public ActiveFrameIndex As Short

      Public FrameTitle() As String 'data for each frame
      Public FrameLastSeqDb8() As String
      Public FrameLastSeqIndex() As Integer
      Public FrameFirstPtr() As Integer

      Public UsedFirstPtr As Integer

      Public ExcludeMask As Short
      Public DeSeqProblemFilterMask As Short
      Public FrameSeqFilterMask() As Byte
      Public DvScreenMode As Short
      Public DvDisplayMask As Short
      Public DeActiveFrameIndex As Short
      ''' <summary>
      ''' Array fields of a Structure start as Nothing, so this must run before anything reads or
      ''' indexes them.
      ''' </summary>
      Public Sub Initialize()
         ReDim FrameTitle(OLD_DV_FRAME_SEQ_UNUSED_LAST)
         ReDim FrameLastSeqDb8(OLD_DV_FRAME_SEQ_UNUSED_LAST)

         ReDim FrameLastSeqIndex(OLD_DV_FRAME_SEQ_UNUSED_LAST)
         ReDim FrameFirstPtr(OLD_DV_FRAME_SEQ_UNUSED_LAST)

         ReDim FrameSeqFilterMask(OLD_DV_FRAME_SEQ_UNUSED_LAST)

         Dim I As Integer

         For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
            FrameTitle(I) = ""
            FrameLastSeqDb8(I) = ""
         Next I

      End Sub 'Initialize
   End Structure 'OldDanceFirstRecord
   '**********************************************************************************************
   Private Structure OldDanceRecord

      ''' <summary>
      ''' One record from number 2 onward in a .DNC file, also 436 bytes. RecordType is the last
      ''' field, and only the fields for that type hold data: the date for excluded dates, the Doc
      ''' fields for documents, and the rest for dance info.
      ''' </summary>
      Public TheYear As Short
      Public TheMonth As Short
      Public TheDay As Short
      Public Location As String
      Public GroupName As String

      Public FrameBackgroundColor() As System.Drawing.Color
      Public QuickListName8 As String
      Public TipMinutes As Integer
      Public TipSeconds As Integer
      Public BreakMinutes As Integer
      Public BreakSeconds As Integer
      Public SightListName8 As String
      Public GetoutMaxLevel As String
      Public GetoutMinLevel As String
      Public GetoutType As Short
      Public RemovedSeqSeqDbName8 As String
      Public RemovedSeqSeqIndex As Integer
      Public RemovedSeqFrameIndex As Short
      Public SeqSel2MinLevelIndex As Integer
      Public SeqSel2MaxLevelIndex As Integer
      Public SeqSel2SeqDbName8 As String
      Public DanceLevel As String
      Public NewDanceOptionMask As Short
      Public DateId As Integer
      Public DocIndex As Short
      Public DocTitle As String
      Public DocPathname As String
      Public Unused As String
      Public RecordType As Short

      ''' <summary>
      ''' Sizes the colour array 0 to 9. Reading into the array before this call would fail.
      ''' </summary>
      Public Sub Initialize()
         ReDim FrameBackgroundColor(OLD_DV_FRAME_SEQ_UNUSED_LAST)
      End Sub 'Initialize
   End Structure 'OldDanceRecord 
   '**********************************************************************************************
   '**********************************************************************************************
   Private Structure OldDanceFrameRecord
      ''' <summary>
      ''' One 34-byte record of the .FRM file. Bptr and Fptr are copied through to the new format
      ''' unchanged.
      ''' </summary>
      Public SeqDbName8 As String
      Public SeqIndex As Integer
      Public FrameIndex As Short
      Public FlagMask As Short
      Public Bptr As Integer
      Public Fptr As Integer
      Public Unused As String
   End Structure 'OldDanceFrameRecord
   '*******************************************************************************
   '*******************************************************************************
   Private Sub OldDanceFirstRecAndInfoRecGet(ByVal DanceName As String,
           ByRef OldDanceFirstRec As OldDanceFirstRecord, ByRef OldDanceInfoRec As OldDanceRecord, ByRef SuccessFlag As Boolean)
      ' SuccessFlag is set True only after the file was opened and closed with no exception
      ' reaching this level.
      SuccessFlag = False

      Try
         ' Defaults are set first, so a missing, short or unreadable file still leaves both
         ' records filled with usable values.
         OldDanceFirstRecInit(OldDanceFirstRec, OldDanceInfoRec)

         Dim DanceFile As Integer
         Dim OpenErrorFlag As Boolean
         OldDanceFileOpen(DanceName, DanceFile, OpenErrorFlag, 9)
         ' Returning here leaves SuccessFlag False and the records holding their defaults.
         If OpenErrorFlag Then Return
         Dim NRec As Integer
         Dim IRec As Integer
         ' Integer division drops any trailing partial record. For example, a 1000-byte file gives
         ' 2 records.
         NRec = LOF(DanceFile) \ OLD_DANCE_NBYTES_FIRST_RECORD
         If NRec >= 1 Then
            OldDanceFirstRec = OldDanceFirstRecordRead(DanceFile)
            ' Any screen mode other than these three is reset to DV_MODE_INIT.
            Select Case OldDanceFirstRec.DvScreenMode
               Case DvScreenModeX.DV_MODE_INIT, DvScreenModeX.DV_MODE_TEXT_FRAME, DvScreenModeX.DV_MODE_VIDEO
               Case Else
                  OldDanceFirstRec.DvScreenMode = DvScreenModeX.DV_MODE_INIT
            End Select
            Dim L As Integer
            For L = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
               ' Makes sure the initialize bit is set in every frame's filter mask. Bits already
               ' present are kept.
               If (OldDanceFirstRec.FrameSeqFilterMask(L) And DvFrameSeqFilterMaskX.SELECTSEQ_BIT_FILTMASK_INITIALIZE) = 0 Then OldDanceFirstRec.FrameSeqFilterMask(L) = OldDanceFirstRec.FrameSeqFilterMask(L) Or DvFrameSeqFilterMaskX.SELECTSEQ_BIT_FILTMASK_INITIALIZE
            Next L
            If NRec >= 2 Then
               For IRec = 1 To NRec - 1
                  Dim OldDanceRecordDum As OldDanceRecord

                  ' IRec runs from 1 to NRec - 1, so the record numbers read are 2 to NRec. Only
                  ' the first dance-info record is used. If there is none, the defaults stay.
                  OldDanceRecordDum = OldDanceRecordRead(DanceFile, IRec + 1)
                  If (OldDanceRecordDum.RecordType = DRRT_DANCE_INFO) Then
                     OldDanceInfoRec = OldDanceRecordDum
                     OldDanceInfoRecValidate(OldDanceInfoRec)
                     Exit For
                  End If
               Next IRec
            End If
         End If
         OldDanceFileClose(DanceFile)
         SuccessFlag = True
      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
   End Sub 'OldDanceFirstRecAndInfoRecGet
   '*******************************************************************************
   Private Function OldDanceFirstRecordRead(ByVal FileUnit As Integer) As OldDanceFirstRecord
      ' Returns the initialized record even when the read throws partway through. Fields parsed
      ' before the failure keep the values that were read.
      OldDanceFirstRecordRead = New OldDanceFirstRecord
      Dim OldDanceFirstRecordDum As OldDanceFirstRecord
      OldDanceFirstRecordDum = New OldDanceFirstRecord
      OldDanceFirstRecordDum.Initialize()
      Dim XBuff As Byte()
      Dim I As Integer
      OldDanceFirstRecordRead = OldDanceFirstRecordDum

      Try
         ReDim XBuff(OLD_DANCE_NBYTES_FIRST_RECORD - 1)

         ' Record numbers start at 1, and record 1 is the header.
         NetMisc.WrapperFileGet(FileUnit, XBuff, 1)

         Dim Bptr As Integer
         Bptr = 0

         With OldDanceFirstRecordDum

            .DanceDescription = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, OLD_DANCE_MAXLEN_DESCRIPTION).Trim

            .LeftFrameIndex = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            .RightFrameIndex = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            .ActiveFrameIndex = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)

            For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
               .FrameTitle(I) = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, OLD_DANCE_MAXLEN_FRAME_TITLE).Trim
            Next I

            For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
               .FrameLastSeqDb8(I) = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 8).Trim
            Next I

            For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
               .FrameLastSeqIndex(I) = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)
            Next I


            For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
               .FrameFirstPtr(I) = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)
            Next I

            .UsedFirstPtr = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)

            .ExcludeMask = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            .DeSeqProblemFilterMask = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)

            For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
               ' The filter masks are stored as single bytes, so the pointer advances by one byte
               ' each.
               .FrameSeqFilterMask(I) = XBuff(Bptr)
               Bptr += 1
            Next I

            .DvScreenMode = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            .DvDisplayMask = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            .DeActiveFrameIndex = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            ' Bptr must end at exactly 436. Any other value means the field layout and the record
            ' length disagree.
            If (Bptr <> OLD_DANCE_NBYTES_FIRST_RECORD) Then CsdsMsgBoxSanityCheck("OldDanceFirstRecordRead", Bptr, OLD_DANCE_NBYTES_FIRST_RECORD)
         End With


      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
      OldDanceFirstRecordRead = OldDanceFirstRecordDum
   End Function 'OldDanceFirstRecordRead
   '***************************************************************************************************
   Private Sub OldDanceFileOpen(ByVal DanceName As String, ByRef DanceFile As Integer,
         ByRef OpenErrorFlag As Boolean, ByVal OptionMask As Short)
      ' Opens <DanceFolder>\<DanceName>.DNC with a record length of 436 bytes.
      Try
         OpenErrorFlag = False

         If ((OptionMask And DanceDatabaseOpenX.DancePrepareToCreateFlag) = 0) AndAlso (Not DanceExists(DanceName)) Then
            If ((OptionMask And DanceDatabaseOpenX.DanceSuppressError) = 0) Then MyMsgBoxExclamation("Dance '" & DanceName & "' not found.")
            OpenErrorFlag = True
            Return
         End If
         Dim AccessMask As Integer
         AccessMask = OpenMode.Input
         If ((OptionMask And DanceDatabaseOpenX.DanceReadExclusiveFlag) <> 0) Then AccessMask = AccessMask Or 4
         If ((OptionMask And DanceDatabaseOpenX.DancePrepareToCreateFlag) <> 0) Then AccessMask = AccessMask Or 1024

         Dim DanceFilename As String

         DanceFilename = FolderAndFilename(DanceFolder, DanceName & ".DNC")
         OpenFile(DanceFilename, DanceFile, AccessMask, OLD_DANCE_NBYTES_FIRST_RECORD, OpenErrorFlag, 0)
         If OpenErrorFlag Then
            If ((OptionMask And DanceDatabaseOpenX.DanceSuppressError) = 0) Then MyMsgBoxExclamation("Dance open error - '" & DanceName & "'")
            Return

         End If

      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
   End Sub 'OldDanceFileOpen
   '***************************************************************************************************
   Private Sub OldDanceFileClose(ByVal DanceFile As Integer)
      FileClose(DanceFile)
   End Sub 'OldDanceFileClose
   '***************************************************************************************************
   Private Function OldDanceRecordRead(ByVal FileUnit As Integer, ByVal IRec As Integer) As OldDanceRecord
      ' Reads record IRec, which must be 2 or more. If the index is bad or an exception occurs,
      ' the record comes back with the fields still at zero or empty, including RecordType 0.
      Dim OutDanceRecord As OldDanceRecord
      OutDanceRecord = New OldDanceRecord
      OutDanceRecord.Initialize()


      Try
         ' Record 1 has a different layout, so it is refused here.
         If IRec < 2 Then
            MyMsgBoxExclamation("DanceRecordRead - IRec=" & IRec)
         Else

            Dim XBuff As Byte()
            ReDim XBuff(OLD_DANCE_NBYTES_FIRST_RECORD - 1)

            NetMisc.WrapperFileGet(FileUnit, XBuff, IRec)

            Dim Bptr As Integer
            Bptr = 0

            ' Field layout: 6 date, 32 location, 2 + 30 + 216 document, 40 colours, 8 quick list,
            ' 6 tip, 6 break, 8 + 4 + 4 + 2 getout, 8 + 4 + 2 removed sequence, 4 date id, 2 + 2 +
            ' 8 second selection, 4 level, 2 option mask, 2 unused, 32 group name and 2 type. The
            ' total is 436.
            OutDanceRecord.TheYear = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            OutDanceRecord.TheMonth = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            OutDanceRecord.TheDay = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)

            OutDanceRecord.Location = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, OLD_DANCE_MAXLEN_LOCATION).Trim
            OutDanceRecord.DocIndex = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            OutDanceRecord.DocTitle = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, OLD_DANCE_MAXLEN_DOC_TITLE).Trim
            OutDanceRecord.DocPathname = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, OLD_DANCE_MAXLEN_DOC_PATHNAME).Trim

            Dim I As Integer

            For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
               ' Each colour is stored as a 32-bit OLE colour value.
               OutDanceRecord.FrameBackgroundColor(I) = ColorTranslator.FromOle(ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr))
            Next I

            OutDanceRecord.QuickListName8 = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 8).Trim

            OutDanceRecord.TipMinutes = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)
            ' Minutes are stored in 4 bytes and seconds in 2, for both tip and break.
            OutDanceRecord.TipSeconds = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)

            OutDanceRecord.BreakMinutes = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)
            OutDanceRecord.BreakSeconds = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)

            ' These fields are not trimmed here. OldDanceInfoRecValidate turns their null padding
            ' into spaces, and the conversion trims them.
            OutDanceRecord.SightListName8 = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 8)
            OutDanceRecord.GetoutMaxLevel = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 4)
            OutDanceRecord.GetoutMinLevel = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 4)
            OutDanceRecord.GetoutType = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            OutDanceRecord.RemovedSeqSeqDbName8 = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 8).Trim
            OutDanceRecord.RemovedSeqSeqIndex = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)
            OutDanceRecord.RemovedSeqFrameIndex = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)

            OutDanceRecord.DateId = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)

            OutDanceRecord.SeqSel2MinLevelIndex = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            OutDanceRecord.SeqSel2MaxLevelIndex = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            OutDanceRecord.SeqSel2SeqDbName8 = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 8)

            OutDanceRecord.DanceLevel = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 4)

            OutDanceRecord.NewDanceOptionMask = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            OutDanceRecord.Unused = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 2)
            OutDanceRecord.GroupName = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, OLD_DANCE_MAXLEN_GROUP_NAME).Trim
            OutDanceRecord.RecordType = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            If (Bptr <> OLD_DANCE_NBYTES_FIRST_RECORD) Then CsdsMsgBoxSanityCheck("DanceRecordRead", Bptr, OLD_DANCE_NBYTES_FIRST_RECORD)

         End If

      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try


      OldDanceRecordRead = OutDanceRecord
   End Function 'OldDanceRecordRead
   '***************************************************************************************************
   Private Sub OldDanceInfoRecInsertTimerSettings(ByRef OldDanceInfoRec As OldDanceRecord)
      Try
         TipTimer.ExtractTimeValues(OldDanceInfoRec.TipMinutes, OldDanceInfoRec.TipSeconds, OldDanceInfoRec.BreakMinutes, OldDanceInfoRec.BreakSeconds)
      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
   End Sub 'OldDanceInfoRecInsertTimerSettings
   '***************************************************************************************************
   Private Sub OldDanceFirstRecInit(ByRef OldDanceFirstRec As OldDanceFirstRecord, ByRef OldDanceInfoRec As OldDanceRecord)
      ' Defaults used when the file gives no data. A value of -1 in a frame or sequence pointer
      ' means an empty chain.
      Try

         OldDanceFirstRec.Initialize()
         With OldDanceFirstRec
            .DanceDescription = "EMPTY Dance"
            .ActiveFrameIndex = 0

            .LeftFrameIndex = -1                   'no sequence ptrs
            .RightFrameIndex = -1  'no sequence ptrs

            .DeActiveFrameIndex = 0
            Dim I As Integer
            For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST

               .FrameTitle(I) = "Untitled"
               .FrameLastSeqDb8(I) = ""
               .FrameLastSeqIndex(I) = -1
               .FrameFirstPtr(I) = -1

               .FrameSeqFilterMask(I) = DvFrameSeqFilterMaskX.SELECTSEQ_BIT_FILTMASK_INITIALIZE
            Next I

            .UsedFirstPtr = -1                   'pointer to used frame

            .ExcludeMask = RegistryReadInt16("NewDanceDefaultFlagMask", 4)
            .DeSeqProblemFilterMask = RegistryReadInt16("NewDanceDefaultProblemType", DeSeqProblemFilterMaskX.PROBLEM_NO_PROBLEM)
            .DvScreenMode = DvScreenModeX.DV_MODE_INIT
            .DvDisplayMask = DvDisplayMaskX.SHOW_NONE
         End With

         With OldDanceInfoRec
            .Initialize()
            ' The default info record counts as DRRT_DANCE_INFO, so it can stand in for a missing
            ' one.
            .RecordType = DRRT_DANCE_INFO

            .DocIndex = DocumentIndexMiscX.NO_DOCUMENT
            .DocTitle = ""
            .DocPathname = ""
            .NewDanceOptionMask = DvNewDanceOptionX.NO_OPTION
            .Unused = ""
            .TheYear = 0
            .TheMonth = 0
            .TheDay = 0
            .Location = ""
            .GroupName = ""

            .QuickListName8 = ""
            .SightListName8 = ""
            .GetoutMaxLevel = ""
            .GetoutMinLevel = ""

            .GetoutType = GetoutIndexX.FLAGTYPE_GETOUT
            .RemovedSeqSeqDbName8 = ""
            .RemovedSeqSeqIndex = -1
            .RemovedSeqFrameIndex = 0
            .DateId = 0
            Dim I As Integer
            For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
               .FrameBackgroundColor(I) = Color.White
            Next I
            .SeqSel2MinLevelIndex = -1
            .SeqSel2MaxLevelIndex = -1
            .SeqSel2SeqDbName8 = ""

            .DanceLevel = ""

            OldDanceInfoRecInsertTimerSettings(OldDanceInfoRec)
         End With
      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
   End Sub 'OldDanceFirstRecInit
   '*********************************************************************************
   Private Sub OldDanceInfoRecValidate(ByRef OldDanceInfoRec As OldDanceRecord)
      ' Applied only to a dance-info record read from the file. The defaults set by
      ' OldDanceFirstRecInit are not passed through here.
      Try
         With OldDanceInfoRec

            ' String.Trim does not remove null characters. Turning them into spaces lets the later
            ' Trim calls strip the padding.
            .QuickListName8 = .QuickListName8.Replace(vbNullChar, " ")
            .SightListName8 = .SightListName8.Replace(vbNullChar, " ")
            .GetoutMaxLevel = .GetoutMaxLevel.Replace(vbNullChar, " ")
            .GetoutMinLevel = .GetoutMinLevel.Replace(vbNullChar, " ")

            If .GetoutType < 0 Then .GetoutType = GetoutIndexX.FLAGTYPE_GETOUT
            ' Zero or a negative value becomes -1, the same "none" value the defaults use.
            If .RemovedSeqSeqIndex <= 0 Then .RemovedSeqSeqIndex = -1

            ' Minutes are clamped to 0..99 and seconds to 0..59 before the zero test below. For
            ' example, -5 minutes and 70 seconds become 0 and 59.
            .TipMinutes = RangeLimitInt32(.TipMinutes, 0, 99)
            .TipSeconds = RangeLimitInt32(.TipSeconds, 0, 59)
            .BreakMinutes = RangeLimitInt32(.BreakMinutes, 0, 99)
            .BreakSeconds = RangeLimitInt32(.BreakSeconds, 0, 59)


            ' Checked after clamping, so a stored 0:00 or an all-negative time becomes 10:00.
            If (.TipMinutes <= 0) AndAlso (.TipSeconds <= 0) Then                           'Version 3.30
               .TipMinutes = 10
               .TipSeconds = 0
            End If

            ' A break of 0:00 becomes 4:00 in the same way.
            If (.BreakMinutes <= 0) AndAlso (.BreakSeconds <= 0) Then                        'Version 3.30
               .BreakMinutes = 4
               .BreakSeconds = 0
            End If

            Dim I As Integer
            For I = OLD_DV_FRAME_SEQ_UNUSED_FIRST To OLD_DV_FRAME_SEQ_UNUSED_LAST
               ' A black frame background is replaced by white, the colour the defaults use.
               If .FrameBackgroundColor(I) = Color.Black Then .FrameBackgroundColor(I) = Color.White
            Next I
         End With

      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try

   End Sub 'OldDanceInfoRecValidate

   ''' <summary>
   ''' ErrorFlag stays True unless every step completes. Each failure shows a numbered error and
   ''' returns early. Once the database is open, every later failure closes it before returning.
   ''' </summary>
   Public Sub DanceConvertDncToDanMdb(ByVal DanceName As String, ByRef ErrorFlag As Boolean)

      Try
         ErrorFlag = True
         Dim RetMsg As String
         Dim DanceFilename As String

         DanceFilename = FolderAndFilename(CSDS1.DanceFolder, DanceName & ".DanMdb")
         ' An existing .DanMdb is never overwritten. Conversion stops before anything is created.
         If ExistFile(DanceFilename) Then
            RetMsg = "File " & DanceName & ".DNC can not be converted" & vbCrLf & vbCrLf & "Destination file already exists:" & vbCrLf & DanceFilename & vbCrLf & vbCrLf & "To resolve this issue, rename or delete file" & vbCrLf & FolderAndFilename(CSDS1.DanceFolder, DanceName & ".DNC") & vbCrLf & "   or" & vbCrLf & FolderAndFilename(CSDS1.DanceFolder, DanceName & ".DanMdb")
            MyMsgBox2NoReturn(RetMsg, MsgBoxStyle.Exclamation, "Dance Conversion (DNC to DanMdb) Error", MMB2.ME, 8384, 16, 0, "", "", "")
            Return
         End If
         Dim ErrorId As Integer
         DanMdbCreateDatabase(DanceName, ErrorId)
         If ErrorId <> 0 Then
            RetMsg = DanceName & ".DNC can not be converted" & vbCrLf & vbCrLf & "Error 1"
            MyMsgBox2NoReturn(RetMsg, MsgBoxStyle.Exclamation, "Dance Conversion (DNC to DanMdb) Error", MMB2.ME, 8192, 0, 0, "", "", "")
            Return
         End If

         Dim OldDanceFirstRec As New OldDanceFirstRecord
         Dim OldDanceInfoRec As New OldDanceRecord

         Dim ReadErrorFlag As Boolean
         ' If the old file cannot be opened, both records keep the defaults from
         ' OldDanceFirstRecInit and conversion continues with those values.
         OldDanceFirstRecAndInfoRecGet(DanceName, OldDanceFirstRec, OldDanceInfoRec, ReadErrorFlag)

         '*** DanceData *****************************
         Dim DanceInfoRec As New DanceInfoRecord
         DanceInfoRec.Initialize()
         With DanceInfoRec
            .DanceDescription = OldDanceFirstRec.DanceDescription.Trim
            .LeftFrameIndex = OldDanceFirstRec.LeftFrameIndex
            .RightFrameIndex = OldDanceFirstRec.RightFrameIndex
            .ActiveFrameIndex = OldDanceFirstRec.ActiveFrameIndex
            .UsedFirstPtr = OldDanceFirstRec.UsedFirstPtr
            ' The old header has no held-list pointer, so the held chain starts empty.
            .HeldFirstPtr = -1
            .DvScreenMode = OldDanceFirstRec.DvScreenMode
            .ActiveFrameIndex = OldDanceFirstRec.DeActiveFrameIndex
            .ExcludeMask = OldDanceFirstRec.ExcludeMask
            .DeSeqProblemFilterMask = OldDanceFirstRec.DeSeqProblemFilterMask
            ' Only the empty-frame bit of the old display mask is kept, as a Boolean.
            .DvShowEmptySeqFramesFlag = (OldDanceFirstRec.DvDisplayMask And DvDisplayMaskX.SHOW_EMPTY_SEQ_FRAME_BIT) <> 0

            .DanceDate = YearMonthDayToDate(OldDanceInfoRec.TheYear, OldDanceInfoRec.TheMonth, OldDanceInfoRec.TheDay)
            .Location = OldDanceInfoRec.Location.Trim
            .GroupName = OldDanceInfoRec.GroupName.Trim
            .QuickListName = OldDanceInfoRec.QuickListName8.Trim
            ' Converts minutes and seconds into total seconds. For example, 10 min 0 s gives 600
            ' and 3 min 45 s gives 225.
            .TipSeconds = OldDanceInfoRec.TipMinutes * 60 + OldDanceInfoRec.TipSeconds
            .BreakSeconds = OldDanceInfoRec.BreakMinutes * 60 + OldDanceInfoRec.BreakSeconds
            .SightListName = OldDanceInfoRec.SightListName8.Trim
            .GetoutMaxLevel = OldDanceInfoRec.GetoutMaxLevel.Trim
            .GetoutMinLevel = OldDanceInfoRec.GetoutMinLevel.Trim
            .GetoutType = OldDanceInfoRec.GetoutType
            .RemovedSeqSeqDbName = OldDanceInfoRec.RemovedSeqSeqDbName8.Trim
            .RemovedSeqSeqIndex = OldDanceInfoRec.RemovedSeqSeqIndex
            .RemovedSeqFrameIndex = OldDanceInfoRec.RemovedSeqFrameIndex

            .SeqSel2MinLevelIndex = OldDanceInfoRec.SeqSel2MinLevelIndex
            .SeqSel2MaxLevelIndex = OldDanceInfoRec.SeqSel2MaxLevelIndex
            .SeqSel2SeqDb = OldDanceInfoRec.SeqSel2SeqDbName8

            .DanceLevel = OldDanceInfoRec.DanceLevel

            .NewDanceOptionMask = OldDanceInfoRec.NewDanceOptionMask

            .NewDanceTemplate = DanceInfoRec.DanceLevel
         End With

         Dim FrameIndex As Integer

         ' Old frames 0 to 9 are copied across field by field.
         For FrameIndex = 0 To OLD_DV_FRAME_SEQ_UNUSED_LAST
            With DanceInfoRec.Frame(FrameIndex)
               .Title = OldDanceFirstRec.FrameTitle(FrameIndex).Trim
               .LastSeqDb = OldDanceFirstRec.FrameLastSeqDb8(FrameIndex).Trim
               .LastSeqIndex = OldDanceFirstRec.FrameLastSeqIndex(FrameIndex)
               .FirstPtr = OldDanceFirstRec.FrameFirstPtr(FrameIndex)
               .SeqFilterMask = OldDanceFirstRec.FrameSeqFilterMask(FrameIndex)
               .BackgroundColor = OldDanceInfoRec.FrameBackgroundColor(FrameIndex)
            End With
         Next FrameIndex

         ' The new record has frames up to index 19. Frames 10 to 19 do not exist in the old file
         ' and get empty defaults.
         For FrameIndex = OLD_DV_FRAME_SEQ_UNUSED_LAST + 1 To 19
            With DanceInfoRec.Frame(FrameIndex)
               .Title = ""
               .LastSeqDb = ""
               .LastSeqIndex = -1
               .FirstPtr = -1
               .SeqFilterMask = DvFrameSeqFilterMaskX.SELECTSEQ_BIT_FILTMASK_INITIALIZE
               .BackgroundColor = System.Drawing.Color.White
            End With
         Next FrameIndex

         Dim DanceDatabase As clsDanceData
         DanceDatabase = New clsDanceData
         Dim DatabaseOpenErrorFlag As Boolean
         DanceDatabase.DatabaseOpen(DanceName, False, DatabaseOpenErrorFlag)

         If DatabaseOpenErrorFlag Then
            RetMsg = DanceName & ".DNC can not be converted" & vbCrLf & vbCrLf & "Error 2"
            MyMsgBox2NoReturn(RetMsg, MsgBoxStyle.Exclamation, "Dance Conversion (DNC to DanMdb) Error", MMB2.ME, 8192, 0, 0, "", "", "")
            Return
         End If

         DanceDatabase.InfoWrite(DanceInfoRec, ErrorId)
         If ErrorId <> 0 Then
            DanceDatabase.DatabaseClose()
            DanceDatabase = Nothing
            RetMsg = DanceName & ".DNC can not be converted" & vbCrLf & vbCrLf & "Error 3"
            MyMsgBox2NoReturn(RetMsg, MsgBoxStyle.Exclamation, "Dance Conversion (DNC to DanMdb) Error", MMB2.ME, 8192, 0, 0, "", "", "")
            Return
         End If

         Dim IdArray() As Integer
         ' Element 0 is unused and the ids start at index 1, so Length - 1 is the id count. For
         ' example, 3 ids give an array of 0..3 and LastIdArrayIndex 3. With no ids the result is
         ' 0.
         IdArray = OldDanceGetExcludedDateIdArray(DanceName)

         Dim LastIdArrayIndex As Integer
         LastIdArrayIndex = IdArray.Length - 1

         DanceDatabase.ExcludedDatesWrite(IdArray, LastIdArrayIndex, ErrorId)
         If ErrorId <> 0 Then
            DanceDatabase.DatabaseClose()
            DanceDatabase = Nothing
            RetMsg = DanceName & ".DNC can not be converted" & vbCrLf & vbCrLf & "Error 4"
            MyMsgBox2NoReturn(RetMsg, MsgBoxStyle.Exclamation, "Dance Conversion (DNC to DanMdb) Error", MMB2.ME, 8192, 0, 0, "", "", "")
            Return
         End If
         ' Document slots 1 to 12 are used and index 0 is unused. Pathnames default to empty, but
         ' a title with no document record is left as Nothing.
         Dim DocTitle(12) As String
         Dim DocPathname(12) As String


         OldDanceDocumentGetPathnames(DanceName, DocPathname, DocTitle)
         DanceDatabase.DocumentsWrite(DocTitle, DocPathname, ErrorId)
         If ErrorId <> 0 Then
            DanceDatabase.DatabaseClose()
            DanceDatabase = Nothing
            RetMsg = DanceName & ".DNC can not be converted" & vbCrLf & vbCrLf & "Error 5"
            MyMsgBox2NoReturn(RetMsg, MsgBoxStyle.Exclamation, "Dance Conversion (DNC to DanMdb) Error", MMB2.ME, 8192, 0, 0, "", "", "")
            Return
         End If

         Dim NFrameRec As Integer
         ' Returns -1 when the .FRM file cannot be measured. Element 0 of both frame arrays is
         ' unused, and records 1 to NFrameRec fill the rest.
         NFrameRec = OldDanceFileFrameRecCount(DanceName)
         Dim OldFrameRecArray() As OldDanceFrameRecord
         ReDim OldFrameRecArray(0 To NFrameRec)
         ' DatabaseOpenErrorFlag is reused here to carry the frame-file read result.
         OldDanceFrameFileRead(DanceName, OldFrameRecArray, DatabaseOpenErrorFlag)

         If DatabaseOpenErrorFlag Then
            DanceDatabase.DatabaseClose()
            DanceDatabase = Nothing
            RetMsg = DanceName & ".DNC can not be converted" & vbCrLf & vbCrLf & "Error 6"
            MyMsgBox2NoReturn(RetMsg, MsgBoxStyle.Exclamation, "Dance Conversion (DNC to DanMdb) Error", MMB2.ME, 8192, 0, 0, "", "", "")
            Return

         End If

         Dim FrameArray() As DanceFrameRecord
         ReDim FrameArray(0 To NFrameRec)

         Dim IRec As Integer
         For IRec = 1 To NFrameRec
            With FrameArray(IRec)
               .FrameIndex = OldFrameRecArray(IRec).FrameIndex
               .SeqDb = OldFrameRecArray(IRec).SeqDbName8
               .SeqIndex = OldFrameRecArray(IRec).SeqIndex
               .Bptr = OldFrameRecArray(IRec).Bptr
               .Fptr = OldFrameRecArray(IRec).Fptr
               ' The used bit of the old flag mask becomes IsUsedFlag.
               .IsUsedFlag = (OldFrameRecArray(IRec).FlagMask And DNC_SEQ_IS_USED_BIT) <> 0
               If .IsUsedFlag Then .FrameIndex = OLD_DANCE_MAXLEN_FRAME_TITLE
               ' Held sequences are not carried over, which matches HeldFirstPtr = -1 above.
               .IsHeldFlag = False
            End With
         Next IRec


         DanceDatabase.FrmWrite(NFrameRec, FrameArray, ErrorId)
         If ErrorId <> 0 Then
            DanceDatabase.DatabaseClose()
            DanceDatabase = Nothing
            RetMsg = DanceName & ".DNC can not be converted" & vbCrLf & vbCrLf & "Error 7"
            MyMsgBox2NoReturn(RetMsg, MsgBoxStyle.Exclamation, "Dance Conversion (DNC to DanMdb) Error", MMB2.ME, 8192, 0, 0, "", "", "")
            Return
         End If

         ' Reached only after every write succeeded. Only this path clears ErrorFlag.
         DanceDatabase.DatabaseClose()
         DanceDatabase = Nothing
         ErrorFlag = False

      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
   End Sub 'DanceConvertDncToDanMdb
   '**********************************************************************************************
   Private Sub OldDanceDocumentGetPathnames(ByVal DanceName As String, ByRef DocPathname() As String, ByRef DocTitle() As String)
      ' Slots 1 to 12 receive the title and pathname from DRRT_DOCUMENT_INFO records. For a
      ' repeated DocIndex the later record wins. Indexes outside 1..12 are dropped.
      Try
         Dim I As Integer

         ' Pathnames are cleared first so that slots with no document record are written as empty.
         For I = 1 To 12
            DocPathname(I) = ""
         Next I

         Dim DanceFile As Integer
         Dim OpenErrorFlag As Boolean

         OldDanceFileOpen(DanceName, DanceFile, OpenErrorFlag, DanceDatabaseOpenX.DanceReadOnlyFlag)

         If OpenErrorFlag Then Return

         Dim NRec As Integer
         Dim IRec As Integer

         NRec = LOF(DanceFile) \ OLD_DANCE_NBYTES_FIRST_RECORD

         For IRec = 2 To NRec
            Dim OldDanceRec As OldDanceRecord
            OldDanceRec = OldDanceRecordRead(DanceFile, IRec)

            Select Case OldDanceRec.RecordType
               Case DRRT_DOCUMENT_INFO
                  I = OldDanceRec.DocIndex

                  If ((I >= 1) AndAlso ((I <= 12))) Then
                     DocTitle(I) = OldDanceRec.DocTitle.Trim
                     DocPathname(I) = OldDanceRec.DocPathname.Trim

                     Dim FileNotFoundFlag As Boolean

                     Call FindFileOrBust(DocPathname(I), FileNotFoundFlag, DocumentFolder)

                  End If
            End Select
         Next IRec

         Call OldDanceFileClose(DanceFile)

      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
   End Sub 'OldDanceDocumentGetPathnames
   '***************************************************************************************************
   Private Function OldDanceGetExcludedDateIdArray(ByVal DanceName As String) As Integer()
      ' Collects the DateId of every excluded-date record into elements 1 and up. Element 0 is
      ' unused.
      Dim ArrayUpperLim As Integer
      Dim IdDum As Integer
      Dim DanceFile As Integer
      Dim OpenErrorFlag As Boolean = Nothing, NRec As Integer, IRec As Integer
      ArrayUpperLim = 50
      Dim IdArrayIndex As Integer
      IdArrayIndex = 0
      Dim IdArray() As Integer
      ' The array starts with a bound of 50 and grows by 20 whenever it fills.
      ReDim IdArray(ArrayUpperLim)

      Try
         Call OldDanceFileOpen(DanceName, DanceFile, OpenErrorFlag, DanceDatabaseOpenX.DanceReadOnlyFlag)

         ' The file was never opened, so the close is skipped. The caller still gets a one-element
         ' array.
         If OpenErrorFlag Then GoTo LExit
         Dim OldDanceRecordDum As OldDanceRecord
         NRec = LOF(DanceFile) \ OLD_DANCE_NBYTES_FIRST_RECORD
         For IRec = 2 To NRec
            OldDanceRecordDum = OldDanceRecordRead(DanceFile, IRec)
            If (OldDanceRecordDum.RecordType = DRRT_DATE_EXCLUDED) Then
               IdDum = OldDanceRecordDum.DateId
               ' Ids of zero or below are skipped. This also drops records whose read failed
               ' before DateId was set, since those come back with RecordType 0
               ' (DRRT_DATE_EXCLUDED) and DateId 0.
               If (IdDum > 0) Then
                  ' Grows before storing. When index 50 is filled, the bound becomes 70 so the
                  ' 51st id fits.
                  If IdArrayIndex >= ArrayUpperLim Then
                     ArrayUpperLim = ArrayUpperLim + OLD_DANCE_MAXLEN_FRAME_TITLE
                     ReDim Preserve IdArray(ArrayUpperLim)
                  End If

                  IdArrayIndex += 1
                  IdArray(IdArrayIndex) = IdDum
               End If
            End If
         Next IRec

         Call OldDanceFileClose(DanceFile)

      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
LExit:

      ' Shrinks the array to the last stored id. With no ids, only element 0 remains.
      ReDim Preserve IdArray(IdArrayIndex)
      OldDanceGetExcludedDateIdArray = IdArray
   End Function 'OldDanceGetExcludedDateIdArray
   '***************************************************************************************************
   '*******************************************************************************
   Private Sub OldDanceFrameFileOpen(ByVal DanceName As String, ByRef FrameFile As Integer, ByRef NFrameRec As Integer, ByRef OpenErrorFlag As Boolean, ByVal OptionMask As Short)
      ' Opens <DanceFolder>\<DanceName>.FRM with 34-byte records. NFrameRec stays -1 unless the
      ' open succeeds.
      Try
         OpenErrorFlag = False
         NFrameRec = -1

         Dim LinkFilename As String
         LinkFilename = FolderAndFilename(DanceFolder, DanceName & ".FRM")

         ' A missing frame file is reported unless the prepare-to-create flag is set.
         If ((OptionMask And DanceDatabaseOpenX.DancePrepareToCreateFlag) = 0) AndAlso (Not ExistFile(LinkFilename)) Then
            MyMsgBoxExclamation("Frame File for dance '" & DanceName & "' not found.")
            OpenErrorFlag = True
            Return

         End If
         Dim AccessMask As Integer
         AccessMask = OpenMode.Input
         If ((OptionMask And DanceDatabaseOpenX.DancePrepareToCreateFlag) <> 0) Then AccessMask = AccessMask Or 1024

         OpenFile(LinkFilename, FrameFile, AccessMask, LEN_DANCE_FRAME_RECORD, OpenErrorFlag, 0)
         If OpenErrorFlag Then
            MyMsgBoxExclamation("Frame File open error - '" & DanceName & "'")
            Return
         End If
         ' Any trailing partial record is ignored. For example, 100 bytes gives 2 records.
         NFrameRec = LOF(FrameFile) \ LEN_DANCE_FRAME_RECORD

      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
   End Sub 'OldDanceFrameFileOpen

   '*******************************************************************************
   Private Sub OldDanceFrameFileClose(ByVal FrameFile As Integer)
      FileClose(FrameFile)
   End Sub 'OldDanceFrameFileClose
   '********************************************************************************
   Private Function OldDanceFileFrameRecCount(ByVal DanceName As String) As Integer
      ' Counts 34-byte records from the file length alone, without opening the file. Returns -1
      ' when FileLen throws, for example when the file is missing.
      Dim LinkFilename As String
      LinkFilename = FolderAndFilename(DanceFolder, DanceName & ".FRM")
      Try
         Return CInt(FileLen(LinkFilename) \ LEN_DANCE_FRAME_RECORD)
      Catch Ex As Exception
         Dim MsgString As String
         MsgString = "OldDanceFileFrameRecCount" & vbCrLf & "File = " & LinkFilename & vbCrLf & "(file might not exist)"
         ExceptionMessage(Ex, MsgString)
      End Try
      Return -1
   End Function 'OldDanceFileFrameRecCount
   '*******************************************************************************
   Private Sub OldDanceFrameFileRead(ByVal DanceName As String, ByRef OldFrameRecArray() As OldDanceFrameRecord, ByRef OpenErrorFlag As Boolean)
      ' OldFrameRecArray must have an upper bound of at least the record count. The caller sizes
      ' it from OldDanceFileFrameRecCount on the same file.
      Try
         Dim DanceFile As Integer
         Dim NFrameRec As Integer
         OldDanceFrameFileOpen(DanceName, DanceFile, NFrameRec, OpenErrorFlag, 0)
         If OpenErrorFlag Then Return
         Dim Iframe As Integer
         For Iframe = 1 To NFrameRec
            OldFrameRecArray(Iframe) = OldDanceFrameRecordRead(DanceFile, Iframe)
         Next Iframe

         OldDanceFrameFileClose(DanceFile)

      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try

   End Sub 'OldDanceFrameFileRead
   '*******************************************************************************
   Private Function OldDanceFrameRecordRead(ByVal FileUnit As Integer, ByVal IRec As Integer) As OldDanceFrameRecord
      ' Frame records are numbered from 1. A bad index or an exception returns a record whose
      ' fields have not been filled.
      Dim OutFrameData As OldDanceFrameRecord
      OutFrameData = New OldDanceFrameRecord
      Try
         If IRec < 1 Then
            MyMsgBoxExclamation("OldDanceFrameRecordRead - IRec=" & IRec)
         Else
            Dim XBuff As Byte()
            ReDim XBuff(LEN_DANCE_FRAME_RECORD - 1)

            NetMisc.WrapperFileGet(FileUnit, XBuff, IRec)

            Dim Bptr As Integer
            Bptr = 0

            OutFrameData.SeqDbName8 = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 8).Trim
            OutFrameData.SeqIndex = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)
            OutFrameData.FrameIndex = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            OutFrameData.FlagMask = ByteArrayRoutX.ByteArrayExtractInt16Advance(XBuff, Bptr)
            OutFrameData.Bptr = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)
            OutFrameData.Fptr = ByteArrayRoutX.ByteArrayExtractInt32Advance(XBuff, Bptr)
            OutFrameData.Unused = ByteArrayRoutX.ByteArrayExtractStringAdvance(XBuff, Bptr, 10).Trim

            ' Bptr must end at exactly 34, or the layout and the record length disagree.
            If (Bptr <> LEN_DANCE_FRAME_RECORD) Then CsdsMsgBoxSanityCheck("OldDanceFrameRecordRead", Bptr, LEN_DANCE_FRAME_RECORD)

         End If


      Catch Ex As Exception
         ExceptionMessage(Ex)
      End Try
      Return OutFrameData
   End Function 'OldDanceFrameRecordRead

End Module
