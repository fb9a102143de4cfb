Option Explicit On 
Option Strict On

''' <summary>
''' Builds the status report as rich text, then shows it in one message box. Each section resets
''' indent, colour and weight before writing, so sections can be reordered.
''' </summary>
Module SystemStatusX
   '**************************************************************************************
   'SystemStatus         21Apr2005/15Dec2007/29Jan2009/25Sep2010/19Sep2011
   '--------------------------------------------------------------------------------------
   'This routine prints a system status report to the messagebox.
   '--------------------------------------------------------------------------------------
   Public Sub SystemStatus()
      Try
         Dim s As String

         '-------------------------------------------------------------------------------------------------
                  'header
         Dim s1 As String
         Dim sl As String
         ' Genre counts are indexed by bit index (0 to 95), not by flag index. A bit index above
         ' 95 would throw, and the catch below would end the report.
         Dim NFlag(95) As Int32

         Dim da As New System.Windows.Forms.RichTextBox
         da.Text = ""
         RtfRoutX.RtfCopyPictureToRichTextBox(frmMain.PictureCsds32, da, RtfInsertUseClipboardFlag)
         Dim rw As clsRtfWriter : rw = New clsRtfWriter(da)
         rw.FontSize = 18 : rw.Indent = 3 : rw.ForeColor = System.Drawing.Color.Blue
         rw.Append(" CSDS System Status", 0)
         rw.FontSize = 10 : rw.ForeColor = System.Drawing.Color.Black
         rw.AppendLine("  --  " & GetTimeStampStr(DateFormatGrid, 0), 0)
         rw.AppendLine("", 0) 'skip a line

                  'version
         s1 = "CSDS version " & ProgramVersion(0) & "  --  " _
            & My.Application.Info.Description
         sl = UserNameFromUserId(LicensedUserId, 0)
         ' The serial number is the user id in octal, for example Oct(83) gives "123".
         s = "Licensed to " & sl & "  --  Serial # " & Oct(LicensedUserId)
         rw.Indent = 20
         rw.AppendLine(s1, 0)
         rw.AppendLine(s, 0) 'show user id in octal
         rw.AppendLine("", 0)

                  'AppDataFolder
         rw.AppendLine("Application data folder = " & AppDataFolder, 0)
         ' Paths longer than 40 characters are left out, not shortened.
         If AppExeFolder.Length <= 40 Then rw.AppendLine("EXE folder = " & AppExeFolder, 0)
         rw.AppendLine("", 0)

                  'Run from portable drive (USB) status
         If RunFromPortableDriveFlag Then
            rw.AppendLine("Running from portable drive", 0)
            rw.AppendLine("", 0)
         End If

         '-------------------------------------------------------------------------------------------------
                  'sequences

         rw.Indent = 3 : rw.ForeColor = Color.FromArgb(210, 105, 30) : rw.FontBold = True 'Chocolate
         rw.AppendLine("Sequences", 0)

         SeqDatabaseList.Refresh()
         Dim nSeqDb As Int32 = SeqDatabaseList.NDatabase
         Dim ErrorCode As SeqIoRoutX.EnumSeqIoError
         Dim nSeq As Int32 = 0
         ' Sequence databases are numbered from 1. With none, the loop is skipped and the total
         ' stays 0.
         For k As Int32 = 1 To nSeqDb
            Dim FirstRec As SeqFirstRecord = SeqDatabaseList.FirstRecGet(SeqDatabaseList.DatabaseNameFromIndex(k), _
                  ErrorCode)
            ' A database whose first record fails to read adds nothing, so the total can be less
            ' than the real count.
            If ErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS Then nSeq += SeqRout3X.SeqFirstRecGetNSeq(FirstRec)
         Next
         s = Plural(nSeqDb, "sequence database", 513) & "containing" & Plural(nSeq, "sequence", 512) & "."
         rw.Indent = 20 : rw.ForeColor = Color.Black : rw.FontBold = False
         rw.AppendLine(s, 8)

         Dim NSeqPrint As Int32 = SeqPrintList.GetNItems
         If NSeqPrint <= 0 Then
            s = "Sequence print list is empty."
         Else
            s = Plural(NSeqPrint, "sequence", 513) & "in print list."
         End If
         rw.Indent = 20 : rw.ForeColor = Color.Black : rw.FontBold = False
         rw.AppendLine(s, 8)

         rw.AppendLine("", 0) 'skip a line

         '-------------------------------------------------------------------------------------------------
                  'snapshot database

         rw.Indent = 3 : rw.ForeColor = Color.FromArgb(199, 21, 133) : rw.FontBold = True 'MediumVioletRed
         rw.AppendLine("Snapshot Database", 0)

         ' Unsorted count is total records minus the last sorted record, for example 120 - 100 =
         ' 20. Zero or less is reported as sorted.
         Dim NUnsort As Int32 = SnapshotDatabaseNRec4 - SnapLastRecSorted4
         If NUnsort <= 0 Then
            s = "Snapshot database is sorted.  (" & Plural(SnapshotDatabaseNRec4, "record", 1) & ")"
         Else
            s = "Snapshot database has " & Plural(NUnsort, "out of " & SnapshotDatabaseNRec4 & " unsorted record", 1) & "."
         End If
         rw.Indent = 20 : rw.ForeColor = Color.Black : rw.FontBold = False
         rw.AppendLine(s, 8)

         rw.AppendLine("", 0) 'skip a line

         '-------------------------------------------------------------------------------------------------
                  'getin | getout databases

         rw.Indent = 3 : rw.ForeColor = Color.FromArgb(178, 58, 238) : rw.FontBold = True
         rw.AppendLine("Getin | Getout Databases", 0)
         rw.Indent = 20 : rw.ForeColor = Color.Black : rw.FontBold = False

         Dim IsOkay As Boolean
         ' Fills GlobSqdbNDatabase and GlobSqdbDatabaseName, which the loop below reads.
         SqdbGetDatabaseList()
         Dim sDb As String = String.Empty
         For k As Int32 = 1 To GlobSqdbNDatabase
            sDb = GlobSqdbDatabaseName(k)
            SqdbDatabaseOpen(sDb, 1, IsOkay)
            If Not IsOkay Then
               'database is open
               NUnsort = SQDBRT2X.SqdbDatabaseNRec4 - SQDBRT2X.SqdbLastRecSorted4
               If NUnsort <= 0 Then
                  'database is sorted
                  s = sDb & " is sorted.  (" & Plural(SQDBRT2X.SqdbDatabaseNRec4, "record", 1) & ")"
               Else
                  'database is unsorted
                  s = sDb & " has " & Plural(NUnsort, "out of " & SQDBRT2X.SqdbDatabaseNRec4 & " unsorted record", 1) & "."
               End If
               rw.AppendLine(s, 8)
               ' Closes this database before the next pass opens another.
               SQDBRT2X.SqdbDatabaseClose()
            End If
         Next

         rw.AppendLine("", 0) 'skip a line

         '-------------------------------------------------------------------------------------------------
                  'music

         rw.Indent = 3 : rw.ForeColor = Color.FromArgb(60, 150, 60) : rw.FontBold = True
         rw.AppendLine("Music", 0)

         Dim NMusic As Int32 = MusicDatabase.NRec
         If NMusic <= 0 Then
            s = "Music database is empty."
         Else
            s = Plural(NMusic, "record", 513) & "in music database."
         End If
         rw.Indent = 20 : rw.ForeColor = Color.Black : rw.FontBold = False
         rw.AppendLine(s, 8)

         If NMusic > 0 Then
                        'sort flag used as genre flag
            rw.FontName = "Courier New"
            MusicDatabase.GenreFlagsCount(NFlag)
            rw.Indent = 40 : rw.ForeColor = Color.Black
            Dim bi As Int32
            For iflag As Int32 = 1 To MusicFlags.NFlag
               ' Flags are numbered from 1, but their counts are stored by bit index.
               bi = MusicFlags.FlagIndexToBitIndex(iflag)
               ' Pads the count to 5 characters, for example 42 becomes "   42".
               s = RightJustify(NFlag(bi).ToString, 5) & "  " & MusicFlags.FlagIndexToIdStr(iflag, 2)
               rw.AppendLine(s, 0)
            Next
            rw.FontName = ""
         End If

         NMusic = MusicQuick.NRec
         If NMusic <= 0 Then
            s = "Quick list is empty"
         Else
            s = Plural(NMusic, "record", 513) & "in quick list"
         End If
         ' The quick list description is added even when the list is empty.
         s = s & "  ---  " & MusicQuick.FormattedDescription(0) & "."
         rw.Indent = 20 : rw.ForeColor = Color.Black
         rw.AppendLine(s, 8)

         NMusic = MusicQueue.NRec
         If NMusic <= 0 Then
            s = "Music queue is empty."
         Else
            s = Plural(NMusic, "record", 513) & "in music queue."
         End If
         rw.Indent = 20 : rw.ForeColor = Color.Black
         rw.AppendLine(s, 8)

         NMusic = MusicHistory.NRec
         If NMusic <= 0 Then
            s = "History list is empty."
         Else
            s = Plural(NMusic, "record", 513) & "in music history list."
         End If
         rw.Indent = 20 : rw.ForeColor = Color.Black
         rw.AppendLine(s, 8)

         NMusic = MusicDatabase.MusicCompositeHistoryGetNRec()
         If NMusic <= 0 Then
            s = "Music composite history list is empty."
         Else
            s = Plural(NMusic, "record", 513) & "in music composite history list."
         End If
         rw.Indent = 20 : rw.ForeColor = Color.Black
         rw.AppendLine(s, 8)

         rw.AppendLine("", 0) 'skip a line

         '-------------------------------------------------------------------------------------------------
                  'other databases

         rw.Indent = 3 : rw.ForeColor = Color.Blue : rw.FontBold = True
         rw.AppendLine("Other Databases", 0)
         rw.Indent = 20 : rw.ForeColor = Color.Black : rw.FontBold = False

         ' The cue sheet database must be opened to fill NRec. It is closed again at once.
         CueSheetDatabase.DatabaseOpen() 'this just gets NRec
         s = "SD Cue Sheet Database has " & Plural(CueSheetDatabase.NRec, "record", 1) & "."
         rw.AppendLine(s, 8)
         CueSheetDatabase.DatabaseClose()

         ' Lyrics NRec is read without opening the database.
         s = "Lyrics Database has " & Plural(LyricsDatabase.NRec, "record", 1) & "."
         rw.AppendLine(s, 8)

         '-------------------------------------------------------------------------------------------------
                  'finish up

         Dim rt As System.Windows.Forms.RichTextBox = da : rt.Refresh()
         Dim Response As MyMsgboxResponseEnum
         MyMsgBoxWithRegistryOwner(frmMain, 0, 0, MyMsgBox2X.MMB2.ME, "CSDS System Status", "", rt.Rtf, "", _
               Response, "SystemStatus", MyMsgboxFormButtonEnum.OK, _
               MyMsgboxFormIconEnum.Information, 0)
         rt.Text = "" 'release links to image and file
         rt = Nothing

      Catch ex As Exception
         ' Any failure ends the report. No partial report is shown unless the box was already
         ' displayed.
         ExceptionMessage(ex, "")
      End Try

   End Sub

End Module
