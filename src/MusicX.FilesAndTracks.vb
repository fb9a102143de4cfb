Partial Module MusicX

   ''' <summary>
   ''' True while MusicTestPlay shows its listen window.
   ''' </summary>
   Public MusicTestPlayIpFlag As Boolean

#Region "MusicEditComments"
   '==========================================================================================
   Public Sub MusicEditCommentsByUniqueId(ByVal UniqueId As Integer)

      Dim s As String
      Dim ok As Boolean
      Dim MusicRec As DatabaseCsdsX.MusicRecord
      Dim Pathname As String
      Dim EditOk As Boolean
      Dim MusicModifiedFlag As Boolean

      Try

         ' Nothing is read or written while the Edit Music Database window is open.
         If (MusicEditDatabaseIsActiveFlag = True) Then
            s = "Comments can not be edited while 'Edit Music Database' window is open."
            MyMsgBox2NoReturn(s, MsgBoxStyle.OkOnly, "Unable to edit comments", MMB2.MUSIC, 0, 0, 0, "", "", "")
            Exit Sub
         End If

         'read update record in database
         MusicRec = MusicDatabase.RecordReadByUniqueId(UniqueId, ok, 1)
         If (ok = False) Then Exit Sub

         ' When this song is the one in MpSound, MusicUpdateModifiedParameters runs first and the
         ' record is read again, so the edit starts from what that step left in the database. If
         ' it reports MusicModifiedFlag, the edit is dropped.
         If (MpSound.UniqueId = UniqueId) Then
            Call MusicUpdateModifiedParameters(MusicModifiedFlag)
            If (MusicModifiedFlag = True) Then Exit Sub

            'update and save our record info if record loaded in MpSound
            MusicRec = MusicDatabase.RecordReadByUniqueId(UniqueId, ok, 1)
         End If

         Pathname = MusicRec.Comments
         Call EditText("Edit comments", MusicGetIdStr(MusicRec), Pathname, -1, EditOk, EditTextX.EnumEditTextIconIndex.COMMENTS, "", 20490)
         If (EditOk = True) Then

            'save updated comments, no other info changed
            MusicRec.Comments = Pathname
            ' The whole record read above is written back with only Comments changed. A cancelled
            ' edit writes nothing.
            Call MusicDatabase.RecordWriteByUniqueId(MusicRec, 0)
         End If

      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

   End Sub

#End Region

#Region "MusicEditPreviewText"
   '==========================================================================================
   Public Sub MusicEditPreviewTextByUniqueId(ByVal UniqueId As Integer)

      Dim s As String
      Dim ok As Boolean
      Dim EditOk As Boolean
      Dim MusicModifiedFlag As Boolean
      Dim MusicRec As DatabaseCsdsX.MusicRecord
      Dim PreviewText As String

      Try

         If (MusicEditDatabaseIsActiveFlag = True) Then
            s = "Preview Text can not be edited while 'Edit Music Database' window is open."
            MyMsgBox2NoReturn(s, MsgBoxStyle.OkOnly, "Unable to edit preview text", MMB2.MUSIC, 0, 0, 0, "", "", "")
            Exit Sub
         End If

         'read update record in database
         MusicRec = MusicDatabase.RecordReadByUniqueId(UniqueId, ok, 1)
         If (ok = False) Then Exit Sub

         ' Same order as in MusicEditCommentsByUniqueId: save the loaded song's parameters first,
         ' then read the record again.
         If (MpSound.UniqueId = UniqueId) Then
            Call MusicUpdateModifiedParameters(MusicModifiedFlag)
            If (MusicModifiedFlag = True) Then Exit Sub

            'update and save our record info if record loaded in MpSound
            MusicRec = MusicDatabase.RecordReadByUniqueId(UniqueId, ok, 1)
         End If

         PreviewText = MusicRec.PreviewText
         Call BigEditString("Edit preview text", PreviewText, -1, BigEditX.EnumBigEditIconIndex.NOTE, EditOk, 0, MusicRec.Title)
         If (EditOk = True) Then

            'save updated preview text, no other info changed
            MusicRec.PreviewText = PreviewText
            ' Only PreviewText differs from the record as read, and nothing is written when the
            ' edit is cancelled.
            Call MusicDatabase.RecordWriteByUniqueId(MusicRec, 0)
         End If

      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

   End Sub

#End Region

   '=========================================================================================
   Public Sub MusicReloadAllWindows(ByVal OptionMask As Short)

      ' inputs:
      '  1:       do not update music edit database window

      Dim CurForm As Form

      Try
         ' Each window is reloaded only when its loaded flag is set.
         If (MusicLoadFromDbLoadedFlag = True) Then FormMusicLoadFromDb.LoadData(-1, 0)
         If ((OptionMask And 1) = 0) Then
            If (MusicEditDbLoadedFlag = True) Then FormMusicEditDb.LoadData()
         End If
         If (MusicQuickListLoadedFlag = True) Then FormMusicQuickList.LoadData(-1, 0)
         If (MusicHistoryLoadedFlag = True) Then FormMusicHistory.LoadData(-1, 0)
         If (MusicQueueLoadedFlag = True) Then FormMusicQueue.LoadData(-1)
         If (MusicCompositeHistoryLoadedFlag = True) Then FormMusicCompositeHistory.LoadData(-1, 0)
         If (MusicDanceHistoryLoadedFlag = True) Then FormMusicDanceHistory.LoadData(-1, 0)
         If (MusicSpecialEventsLoadedFlag = True) Then FormMusicSpecialEvents.LoadData(-1)
         ' Results windows can be open in any number and have no loaded flag, so they are found
         ' through Application.OpenForms. A LoadData that opens or closes a form would change that
         ' collection during the For Each and throw.
         For Each CurForm In Application.OpenForms
            If (TypeOf CurForm Is frmMusicResults) Then
               CType(CurForm, frmMusicResults).LoadData(-1)
            End If
         Next

         Call MusicPlayerUpdateNonEssentials()

      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

   End Sub

   '=========================================================================================
   Public Sub FindFileOrBust(ByRef PassedPathname As String, ByRef FoundFlag As Boolean, ByVal FolderToTry As String)

      ' this function checks for the presence of PassedPathname and FolderToTry\FILE.EXT
      ' 1. if pathnames is not empty, and exists then returns quietly

      Dim i As Integer
      Dim NumDriveLetters As Integer
      Dim Drvidx As Integer
      Dim S2 As String

      ' FoundFlag is cleared before the Try, so it is False for an empty pathname and after an
      ' exception.
      FoundFlag = False

      Try
         If (PassedPathname.Length > 0) Then

            'see if file exists in specified pathname
            NumDriveLetters = 1
            ' With a portable drive the search runs twice, otherwise once.
            If (RunFromPortableDriveFlag = True) Then NumDriveLetters = 2
            For Drvidx = 1 To NumDriveLetters

               'if drive letter then translate to portable drive
               If (Drvidx = 2) Then
                  ' The portable letter replaces everything up to and including the colon, so
                  ' PortableDriveLetter must carry its own colon. For "D:\Music\a.mp3", i = 2 and
                  ' Substring(2) is "\Music\a.mp3". Paths with no colon, or with one in first
                  ' place, are left as they are.
                  i = InStr(PassedPathname, ":")
                  If (i > 1) Then
                     ' PassedPathname is ByRef, so the caller keeps the translated drive even when
                     ' no file is found.
                     PassedPathname = PortableDriveLetter & PassedPathname.Substring(i)
                  End If
                  i = InStr(FolderToTry, ":")
                  If (i > 1) Then
                     FolderToTry = PortableDriveLetter & FolderToTry.Substring(i)
                  End If
               End If

               'see if file exists as specified
               If (ExistFile(PassedPathname) = True) Then
                  FoundFlag = True
                  Exit Sub
               End If

               'see if file exists in FolderToTry
               S2 = FolderAndFilename(FolderToTry, FilenameFromPathname(PassedPathname))
               ' The search order is the path as given, then the same file name in FolderToTry,
               ' then the application folder, then AppData. The first hit wins and replaces
               ' PassedPathname.
               If (ExistFile(S2) = True) Then
                  PassedPathname = S2
                  FoundFlag = True
                  Exit Sub
               End If

               'see if file exists in application folder
               S2 = PathnameWithinAppPath(PassedPathname, My.Application.Info.DirectoryPath)
               ' An empty result from PathnameWithinAppPath means no match.
               If (S2.Length > 0) Then
                  PassedPathname = S2
                  FoundFlag = True
                  Exit Sub
               End If

               'see if file exists in AppData folder
               S2 = PathnameWithinAppPath(PassedPathname, AppDataFolder)
               If (S2.Length > 0) Then
                  PassedPathname = S2
                  FoundFlag = True
                  Exit Sub
               End If

            Next Drvidx

         End If
      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

   End Sub

   '=========================================================================================
   Public Function MusicFoldersSpecified(ByVal OptionMask As Short) As Boolean

      ' returns false if function can not continue

      ' inputs:
      ' OptionMask        MyMusicDataFolderFlag(1)           check appropriate settings for MusicDirX_Folder
      '                  MusicCueSheetFolderFlag(2)
      '                  MusicLyricsFolderFlag(4)
      '                  ViewingRequirementsFlag(8)         text modified if folder missing
      '                  ImportingRequirementsFlag(16)      text modified if folder missing

      ' local:
      ' ErrMsg                  accumulates ALL folders that are either not specified or missing
      ' NumErrors               number of folders that are either not specified or missing

      Dim NumErrors As Integer
      Dim ErrMsg As String
      Dim Res As MsgBoxResult
      Dim RequireText As String
      Dim ParentCaption As String
      Dim ParentMmb2 As MMB2

      Try

         ParentCaption = ""
         ParentMmb2 = MMB2.ME
         ' Only the first set bit from 64 up to 4096 picks the caption. With none set the caption
         ' is empty and MMB2.ME is used.
         If ((OptionMask And 64) <> 0) Then
            ParentCaption = "View Cue Sheet"
            ParentMmb2 = MMB2.SQUARE_SHEET
         ElseIf ((OptionMask And 128) <> 0) Then
            ParentCaption = "View Lyrics"
            ParentMmb2 = MMB2.LYRICS
         ElseIf ((OptionMask And 256) <> 0) Then
            ParentCaption = "Import Music Files"
            ParentMmb2 = MMB2.ME
         ElseIf ((OptionMask And 512) <> 0) Then
            ParentCaption = "Music Database - Edit Item"
            ParentMmb2 = MMB2.ME
         ElseIf ((OptionMask And 1024) <> 0) Then
            ParentCaption = "Round Dance Cue Sheet Database"
            ParentMmb2 = MMB2.ME
         ElseIf ((OptionMask And 2048) <> 0) Then
            ParentCaption = "Square Dance Cue Sheet Database"
            ParentMmb2 = MMB2.ME
         ElseIf ((OptionMask And 4096) <> 0) Then
            ParentCaption = "Lyrics Database"
            ParentMmb2 = MMB2.ME
         End If

         RequireText = "this function can continue"
         ' Bit 8 wins over bit 16 when both are set.
         If ((OptionMask And 8) <> 0) Then
            RequireText = "viewing cue sheets or lyrics"
         ElseIf ((OptionMask And 16) <> 0) Then
            RequireText = "importing music files"
         End If

         ' NumErrors starts at 1 only to enter the loop. Each pass rechecks the folders chosen by
         ' bits 1, 2 and 4 after ShowPreferences, and the loop ends only when all of them are set
         ' and exist or the user answers No. With none of those bits set it returns True at once.
         NumErrors = 1
         Do While (NumErrors > 0)
            NumErrors = 0
            ErrMsg = ""

            If ((OptionMask And 1) <> 0) Then
               If (String.IsNullOrEmpty(Mp3Folder) = True) Then
                  NumErrors = NumErrors + 1
                  ErrMsg = ErrMsg & "Folder for MUSIC FILES not specified." & vbCrLf & vbCrLf
               ElseIf (ExistFolder(Mp3Folder) = False) Then
                  NumErrors = NumErrors + 1
                  ErrMsg = ErrMsg & "Folder = " & Mp3Folder & vbCrLf & vbCrLf & "Folder for MUSIC FILES not found." & vbCrLf & vbCrLf
               End If
            End If

            If ((OptionMask And 2) <> 0) Then
               If (String.IsNullOrEmpty(CueSheetFolder) = True) Then
                  NumErrors = NumErrors + 1
                  ErrMsg = ErrMsg & "Folder for CUE SHEET FILES not specified." & vbCrLf & vbCrLf
               ElseIf (ExistFolder(CueSheetFolder) = False) Then
                  NumErrors = NumErrors + 1
                  ErrMsg = ErrMsg & "Folder = " & CueSheetFolder & vbCrLf & vbCrLf & "Folder for CUE SHEET FILES not found." & vbCrLf & vbCrLf
               End If
            End If

            If ((OptionMask And 4) <> 0) Then
               If (String.IsNullOrEmpty(LyricsFolder) = True) Then
                  NumErrors = NumErrors + 1
                  ErrMsg = ErrMsg & "Folder for LYRICS FILES not specified." & vbCrLf & vbCrLf
               ElseIf (ExistFolder(LyricsFolder) = False) Then
                  NumErrors = NumErrors + 1
                  ErrMsg = ErrMsg & "Folder = " & LyricsFolder & vbCrLf & vbCrLf & "Folder for LYRICS FILES not found." & vbCrLf & vbCrLf
               End If
            End If

            If (NumErrors > 0) Then
               ' Two problems end the text with "These folders must be specified before importing
               ' music files."
               If (NumErrors = 1) Then
                  ErrMsg = ErrMsg & "This folder"
               Else
                  ErrMsg = ErrMsg & "These folders"
               End If
               ErrMsg = ErrMsg & " must be specified before " & RequireText & "." & vbCrLf & vbCrLf & "Edit folder pathnames?"
               Res = MyMsgBox2(ErrMsg, vbYesNo Or vbQuestion, ParentCaption, ParentMmb2, 0, 0, 0, "", "", "")
               If (Res <> MsgBoxResult.Yes) Then
                  Return False
               End If
               Call ShowPreferences(64)
            End If

         Loop
         Return True

      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

      ' An exception returns False, the same as the user declining.
      Return False

   End Function

#Region "MusicFileIsLoaded"

   Public Function MusicFileIsLoaded(ByVal OptionMask As Short) As Boolean

      ' function returns true if music pathname exists
      ' inputs:
      ' ..MFL_NO_WARNING = 0                 no warning message displayed if music pathname does not exist
      ' ..MFL_DO_WARNING = 1                 MsgBox informs user of whats going on

      Dim i As Integer

      Try

         MusicFileIsLoaded = False

         'quit if missing or invalid music pathname
         i = MpSound.Pathname.Length
         ' An empty pathname returns False without touching the disk, and an exception also leaves
         ' the result False.
         If (i > 0) Then
            MusicFileIsLoaded = ExistFile(MpSound.Pathname)
         End If

         'if we need a music pathname and it is missing then display a message
         If (MusicFileIsLoaded = False) Then
            ' Only bit 1 decides whether the warning is shown.
            If ((OptionMask And 1) <> 0) Then
               MyMsgBox2NoReturn("No music file loaded.", MsgBoxStyle.OkOnly, "CSDS Music Player", MMB2.MUSIC, 0, 0, 0, "", "", "")
            End If
            Exit Function
         End If


      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

   End Function

#End Region

   '=========================================================================================
   Public Sub MusicUpdateAfterModeChange(Optional ByVal ForceUpdateFlag As Boolean = False)

      ' updates signal lamps, queue and quick playlists after going into or out of playlist mode

      Dim Color1 As System.Drawing.Color
      Dim Color2 As System.Drawing.Color

      Try
         ' Playlist colours apply when either the quick or the queue playlist is active. Color1 is
         ' the background colour and Color2 the text colour.
         If (MusicQuickPlaylistActiveFlag = True) Or (MusicQueuePlaylistActiveFlag = True) Then
            Color1 = ColorPlaylistMode
            Color2 = System.Drawing.Color.Black
         Else
            Color1 = System.Drawing.SystemColors.Control
            Color2 = System.Drawing.SystemColors.WindowText
         End If

         If (MusicPlayerLoadedFlag = True) Then FormMusicPlayer.UpdateColorState(ForceUpdateFlag)
         ' MusicQuick and MusicQueue are updated even when no player window is loaded, and they
         ' take Color2 before Color1.
         MusicQuick.UpdateAfterModeChange(Color2, Color1)
         MusicQueue.UpdateAfterModeChange(Color2, Color1)
         If (MusicRecorderLoadedFlag = True) Then FormMusicRecorder.UpdateColorState(ForceUpdateFlag)

      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

   End Sub

#Region "MusicTestPlay - play a song for the user to listen to"
   '=========================================================================================
   Public Sub MusicTestPlay(ByVal FormCaption As String, ByVal UniqueId As Integer)

      ' ShowDialog runs a message loop, so this can be reached again while the listen window is
      ' open, and the flag makes such calls return at once.
      If (MusicTestPlayIpFlag = True) Then Exit Sub

      Try
         MusicTestPlayIpFlag = True
         If (MusicDatabase.UniqueIdIsValid(UniqueId) = True) Then
            Dim Form As New frmMusicListen
            Form.OptionMask = 1
            Form.FormCaption = FormCaption
            Form.UniqueId = UniqueId
            Form.ShowDialog()
            Form = Nothing
         End If
      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

      ' Cleared outside the Try so that an exception does not leave test play blocked.
      MusicTestPlayIpFlag = False

   End Sub

#End Region

#Region "MusicSoundFileTypeComboBoxFill -- load combo box with choices for file type to create"

   '=========================================================================================
   Public Sub MusicSoundFileTypeComboBoxFill(ByRef ComboBox1 As ComboBox)

      Dim j As Integer

      Try

         ComboBoxPopulateBegin(ComboBox1)
         ' Entries 1 to 10 of SoundFileType are listed and element 0 never is. The item value is
         ' the index j.
         For j = 1 To 10
            ComboBoxAddItem(ComboBox1, LeftJustify(SoundFileType(j).Extension.ToUpper(), 5) & "(" & SoundFileType(j).ProseName & ")", j)
         Next
         ComboBoxPopulateEnd(ComboBox1)

      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

   End Sub

#End Region

   '=========================================================================================
   Public Sub MusicGenreFlagsEdit(ByRef ModifiedFlag As Boolean)

      ModifiedFlag = False

      Try
         ' While the Edit Music Database window is open, the flags are edited through that window
         ' rather than in the database directly.
         If (MusicEditDatabaseIsActiveFlag = True) Then
            FormMusicEditDb.FlagsEdit(ModifiedFlag)
         Else
            MusicDatabase.GenreFlagsEdit(ModifiedFlag)
         End If
      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

   End Sub

#Region "MusicRecGotCueSheet and Lyrics --  is a pathname defined for this record"

   '=========================================================================================
   Public Function MusicRecGotCueSheet(ByVal MusicRec As DatabaseCsdsX.MusicRecord) As Boolean

      ' returns true if record exists and (could) have a cue sheet attached

      Try
         If (MusicRec.UniqueId > 0) Then
            If (MusicRec.CueSheetPathname.Length > 0) Then
               If (MusicRec.CueSheetPathname <> "<none>") Then
                  Return True
               End If
            End If
         End If
      Catch ex As Exception
      End Try
      Return False

   End Function

   '=========================================================================================
   Public Function MusicRecGotLyrics(ByVal MusicRec As DatabaseCsdsX.MusicRecord) As Boolean

      ' returns true if record exists and (could) have a lyrics

      Try
         ' The same rules apply to LyricsPathname.
         If (MusicRec.UniqueId > 0) Then
            If (MusicRec.LyricsPathname.Length > 0) Then
               If (MusicRec.LyricsPathname <> "<none>") Then
                  Return True
               End If
            End If
         End If
      Catch ex As Exception
      End Try
      Return False

   End Function

#End Region

   '=========================================================================================
   Public Sub MusicMaybeDisableForm(ByVal CurForm As System.Windows.Forms.Form)

      Try
         ' Forms are compared by Name, so a different form with the same Name counts as active.
         ' Form.ActiveForm is Nothing when the application is not active; the exception is then
         ' swallowed and the form stays enabled.
         If (CurForm.Name <> Form.ActiveForm.Name) Then
            CurForm.Enabled = False
         End If

      Catch ex As Exception
      End Try

   End Sub

   '=========================================================================================
   Public Sub MusicRecorderShow()

      Static IpFlag As Boolean

      ' The Static flag stops re-entry and is cleared outside the Try for the same reason.
      If (IpFlag = True) Then Exit Sub
      IpFlag = True

      Try
         'show window
         If (MusicRecorderLoadedFlag = False) Then
            FormMusicRecorder = New frmMusicRecorder()
         End If
         Call FormEnsureVisible(MusicRecorderLoadedFlag, FormMusicRecorder)

      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

      IpFlag = False

   End Sub

#Region "GetCueSheetPathName, GetLyricsPathname -- format fake pathname of cue sheet or lyrics"

   '=========================================================================================
   Public Function GetCueSheetPathname(ByVal LabelId As Integer, ByVal LabelNumber As String, ByVal Title As String) As String

      ' returns fake pathname of cue sheet

      Return "SD: " & LabelId & "," & RemoveLeadingZeros(LabelNumber) & "   " & "(" & Title.Trim() & ")"

   End Function

   '=========================================================================================
   Public Function GetLyricsPathname(ByVal LyricsId As Integer, ByVal Title As String) As String

      ' returns fake pathname of lyrics

      Return "LY: " & LyricsId & "   " & "(" & Title.Trim() & ")"

   End Function

#End Region

#Region "PlayerNameFromPlayerType - return name of player from PlayerType integer"
   '=========================================================================================
   Public Function PlayerNameFromPlayerType(ByVal PlayerType As Integer) As String

      ' returns "Winamp" if PlayerType = 2
      ' returns "Windows API" if PlayerType = 6
      ' returns "Direct Show" if PlayerType = 7
      ' returns "Windows Media" if PlayerType = 1

      Select Case PlayerType
         Case 2
            Return "Winamp"
         Case 6
            Return "Windows API"
         Case 7
            Return "Direct Show"
         Case 1
            Return "Windows Media"
      End Select

      ' An unknown value still returns text naming the number, never an empty string.
      Return "Unknown PlayerType=" & PlayerType

   End Function

#End Region

#Region "MusicGetTrackAndLabelNumber -- return side A or side B (for double-sided labels)"
   '=========================================================================================
   Public Sub MusicGetTrackAndLabelNumber(ByRef MusicRec As DatabaseCsdsX.MusicRecord, ByRef MusicTrack As EnumMusicTrack, ByRef TrimmedLabelNumber As String)

      ' returns side A or side B, and the label number without leading zeros or a trailing A/B
      ' for labels that hold both sides under one entry, returns both numbers
      ' e.g. LabelId=23 and LabelNumber=108 returns (B,113%20/%20108)

      Dim SpecialLabelNumber() As String
      Dim SpecialTunetimeNumber() As String
      Dim NumEntries As Integer
      Dim SpecialIdx As Integer
      Dim LabelNum As Integer

      ' Unknown is what callers see on failure. The catch sets it again because the Try may
      ' already have chosen a side.
      MusicTrack = EnumMusicTrack.Unknown

      Try
         ' ToUpper makes the A/B suffix test and the SPECIAL names below case-insensitive.
         TrimmedLabelNumber = MusicRec.LabelNumber.Trim().ToUpper()

         'assume we want side A
         MusicTrack = EnumMusicTrack.SideA

         'it seems that if the music pathname or title has the word 'vocal' in it, then it should be forced into side B
         If (InStr(MusicRec.MusicPathname.ToUpper(), "VOCAL") > 0) Then MusicTrack = EnumMusicTrack.SideB
         If (InStr(MusicRec.Title.ToUpper(), "VOCAL") > 0) Then MusicTrack = EnumMusicTrack.SideB

         ' A trailing A or B overrides the VOCAL guess and is stripped. "0108B" becomes side B
         ' with "0108", before leading zeros are removed.
         If (TrimmedLabelNumber.Length > 0) Then
            If (Mid(TrimmedLabelNumber, TrimmedLabelNumber.Length, 1) = "A") Then
               MusicTrack = EnumMusicTrack.SideA
               TrimmedLabelNumber = Mid(TrimmedLabelNumber, 1, TrimmedLabelNumber.Length - 1)
            ElseIf (Mid(TrimmedLabelNumber, TrimmedLabelNumber.Length, 1) = "B") Then
               MusicTrack = EnumMusicTrack.SideB
               TrimmedLabelNumber = Mid(TrimmedLabelNumber, 1, TrimmedLabelNumber.Length - 1)
            End If
         End If
         TrimmedLabelNumber = RemoveLeadingZeros(TrimmedLabelNumber)

         ' The label cases below run after the VOCAL and A/B suffix rules and override the side
         ' those chose, but only for the numbers they recognise.
         Select Case (MusicRec.LabelId)

            Case 13

               '@@LabelId CapitolDisco: turn LabelNumber into LabelNumber / (LabelNumber+1)  special case: 3 or 4 -> SPECIAL 3/4

               'if integer then verify result is in range 1..99 and split into X,X+1
               If (IsNumeric(TrimmedLabelNumber) = True) Then
                  ' IsNumeric also accepts text such as "1.5", which Convert.ToInt32 rejects, so
                  ' the catch then leaves the side Unknown.
                  LabelNum = Convert.ToInt32(TrimmedLabelNumber)
                  If (LabelNum > 0) And (LabelNum < 100) Then
                     ' Label 13 pairs an odd number with the next even one: 7 gives side A and "7
                     ' / 8", while 8 gives side B and is lowered to the same "7 / 8". Values
                     ' outside 1 to 99 keep the trimmed text and the side already chosen.
                     If (LabelNum \ 2) * 2 <> LabelNum Then
                        MusicTrack = EnumMusicTrack.SideA
                     Else
                        MusicTrack = EnumMusicTrack.SideB
                     End If
                     If (MusicTrack <> EnumMusicTrack.SideA) Then LabelNum = LabelNum - 1
                     ' This label joins the pair with a plain " / ", while the other labels join
                     ' with "%20/%20".
                     TrimmedLabelNumber = LabelNum & " / " & LabelNum + 1

                  End If
               Else
                  'special cases need special handling
                  Select Case TrimmedLabelNumber
                     Case "SPECIAL 3", "SPECIAL 4"
                        If (TrimmedLabelNumber = "SPECIAL 3") Then
                           MusicTrack = EnumMusicTrack.SideA
                        Else
                           MusicTrack = EnumMusicTrack.SideB
                        End If
                        TrimmedLabelNumber = "Special%203%20/%204"
                     Case "SPECIAL 5", "SPECIAL 6"
                        If (TrimmedLabelNumber = "SPECIAL 5") Then
                           MusicTrack = EnumMusicTrack.SideA
                        Else
                           MusicTrack = EnumMusicTrack.SideB
                        End If
                        TrimmedLabelNumber = "Special%205%20/%206"
                  End Select
               End If

            Case 23

               '@@LabelId ElektraAsylum: special case: 113 AAC is (A,113) and (B,108)

               'connect 113 and 108
               Select Case TrimmedLabelNumber
                  Case "113", "108"
                     If (TrimmedLabelNumber = "113") Then
                        MusicTrack = EnumMusicTrack.SideA
                     Else
                        MusicTrack = EnumMusicTrack.SideB
                     End If
                     TrimmedLabelNumber = "113%20/%20108"
               End Select

            Case 90

               '@@LabelId SquareDancerMiscVol1: special cases connect 163/164 etc.

               'connect label numbers
               ReDim SpecialLabelNumber(20)
               ReDim SpecialTunetimeNumber(20)
               NumEntries = 0

               ' In each pair the first number is side A and the second side B, and both map to
               ' the joined text, e.g. "163%20/%20164".
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "163" : SpecialTunetimeNumber(NumEntries) = "164"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "167" : SpecialTunetimeNumber(NumEntries) = "168"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "171" : SpecialTunetimeNumber(NumEntries) = "172"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "173" : SpecialTunetimeNumber(NumEntries) = "174"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "175" : SpecialTunetimeNumber(NumEntries) = "176"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "177" : SpecialTunetimeNumber(NumEntries) = "178"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "179" : SpecialTunetimeNumber(NumEntries) = "180"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "181" : SpecialTunetimeNumber(NumEntries) = "182"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "187" : SpecialTunetimeNumber(NumEntries) = "188"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "197" : SpecialTunetimeNumber(NumEntries) = "198"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "209" : SpecialTunetimeNumber(NumEntries) = "210"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "239" : SpecialTunetimeNumber(NumEntries) = "240"

               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "276" : SpecialTunetimeNumber(NumEntries) = "4568"

               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "317" : SpecialTunetimeNumber(NumEntries) = "318"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "319" : SpecialTunetimeNumber(NumEntries) = "320"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "329" : SpecialTunetimeNumber(NumEntries) = "330"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "339" : SpecialTunetimeNumber(NumEntries) = "340"

               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "517" : SpecialTunetimeNumber(NumEntries) = "518"

               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "3302" : SpecialTunetimeNumber(NumEntries) = "3303"
               NumEntries = NumEntries + 1 : SpecialLabelNumber(NumEntries) = "3307" : SpecialTunetimeNumber(NumEntries) = "3308"

               ' After a match TrimmedLabelNumber holds the joined text containing "%20", so no
               ' later entry can match again, even though the loop still runs to the end.
               For SpecialIdx = 1 To NumEntries
                  Select Case TrimmedLabelNumber
                     Case SpecialLabelNumber(SpecialIdx), SpecialTunetimeNumber(SpecialIdx)
                        If (TrimmedLabelNumber = SpecialLabelNumber(SpecialIdx)) Then
                           MusicTrack = EnumMusicTrack.SideA
                        Else
                           MusicTrack = EnumMusicTrack.SideB
                        End If
                        TrimmedLabelNumber = SpecialLabelNumber(SpecialIdx) & "%20/%20" & SpecialTunetimeNumber(SpecialIdx)
                  End Select
               Next
         End Select

      Catch ex As Exception
         MusicTrack = EnumMusicTrack.Unknown
         Call ExceptionMessage(ex, "")
      End Try

   End Sub

#End Region

#Region "MusicUpdateRatingBpmDuration -- update rating/bpm/duration of a record"

   '==========================================================================================
   Public Sub MusicUpdateRatingBpmDuration(ByRef MusicRec As DatabaseCsdsX.MusicRecord, ByRef UpdatedFlag As Boolean)

      Dim SqlResultFlag As Boolean
      Dim MusicTrack As EnumMusicTrack
      Dim TrimmedLabelNumber As String
      Dim ok As Boolean
      Dim TrackName As String
      Dim SqlCmd As String
      Dim ErrorDescription As String

      Try

         UpdatedFlag = False

         TrimmedLabelNumber = ""
         TrackName = ""
         ' Records without a label id or a label number are skipped, and UpdatedFlag stays False.
         If (MusicRec.LabelId <> 0) Then
            If (MusicRec.LabelNumber.Trim().Length > 0) Then

               'get track number (A or B), trimmed off label number from A/B track
               Call MusicGetTrackAndLabelNumber(MusicRec, MusicTrack, TrimmedLabelNumber)
               ok = True
               ' The side picks the column set: Rating1, Bpm1 and Duration1 for side A, the ones
               ' ending in 2 for side B. An Unknown side, including one left by an exception,
               ' writes nothing.
               Select Case MusicTrack
                  Case EnumMusicTrack.SideA
                     TrackName = "1"
                  Case EnumMusicTrack.SideB
                     TrackName = "2"
                  Case Else
                     ok = False
               End Select

               ' Bpm is scaled by 0.1 and rounded half up: 1284 gives Int(128.4 + 0.5) = 128, and
               ' 1285 gives 129. Duration is rounded to whole seconds the same way, so 185.6 gives
               ' 186. Apostrophes in the record number are doubled so it stays one SQL string
               ' literal, and the other values are numeric.
               If (ok = True) Then
                  'update the database if we know how
                  SqlCmd = "UPDATE RecordList SET Rating" & TrackName & "=" & CInt(MusicRec.Rating) & _
                           ", Bpm" & TrackName & "=" & Int((MusicRec.Bpm * 0.1) + 0.5) & _
                           ", Duration" & TrackName & "=" & Int((MusicRec.DurationSec) + 0.5) & _
                           " WHERE LabelId=" & MusicRec.LabelId & " AND RecordNumber='" & Replace(TrimmedLabelNumber, "'", "''") & "';"
                  ErrorDescription = ""
                  Call csds2.WebExecSql.WebExecSql.ExecuteSqlStr(Form.ActiveForm, "MusicUpdateRatingBpmDuration", SqlCmd, SqlResultFlag, ErrorDescription, 0)
                  ' UpdatedFlag is set only when SqlResultFlag comes back False; True returns with
                  ' it still False.
                  If (SqlResultFlag = True) Then Exit Sub
                  UpdatedFlag = True
               End If
            End If
         End If

      Catch ex As Exception
         Call ExceptionMessage(ex, "")
      End Try

   End Sub

#End Region

End Module
