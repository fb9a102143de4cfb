Imports csds2
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors

Partial Friend Class frmMusicLoad
    Inherits System.Windows.Forms.Form

    Private Sub MeWebUploadClips()
        Try
            If Not WebMiscRout.GotInternetConnection("MusicLoad.WebUploadClips", True) Then Exit Sub
            If Not WebExecSql.WebExecSql.PromptForPassword(Me) Then Exit Sub

            Dim ss1 As String = "Select Items to Upload"
            Dim s2(2) As String
            s2(1) = "All Selected Items"
            s2(2) = "Missing Items Only"
            Dim iAns As Integer = 2
            ' The default answer of 2 selects "Missing Items Only". Only slots 1 and 2 of s2 are
            ' filled, so the answer maps straight onto them. A result of zero or less ends the
            ' command before anything is fetched.
            ButtonBoxX.ButtonBox(Me, "Web Upload Clips", ss1, 2, s2, iAns, MyMsgBox2X.MMB2.NONE, 273, 0)
            If iAns <= 0 Then Exit Sub
            Dim AllFlag As Boolean = iAns = 1

            Dim sErr As New System.Text.StringBuilder
            Dim Err As Boolean
            Dim iRs As Int32

            Dim sReadUrl As String

            Dim iStart, iTemp As Int32

            Dim Debugx As Boolean = False ' This is always FALSE for production system

            Dim msg As String
            Dim sMsg As String = ""

            Dim sTextFile As String

            Dim ss As String
            Dim aFileList(0) As String
            Dim aFileListDate(0) As Date
            sReadUrl = "https://www.clipsite.example/recorddb/" & "pelsaza_get_clip_filename_list.php"
            ss = WebMiscRout.GetUrlContentsText(sReadUrl, Err, 0, 100, "", "")
            If Err Then
                MsgBox("Bad GetUrlContents A")
                Exit Sub
            End If


            ' sTextFile is not read again. The split below works on ss itself, so each entry can
            ' still end in a carriage return until it is trimmed.
            sTextFile = ss.Replace(vbCr, "")

            ' Each server line is expected as "name, date;". A line without a comma keeps its
            ' whole text as the name, and its date stays the default Date value.
            aFileList = Split(ss, vbLf)
            ReDim aFileListDate(aFileList.Length - 1)
            Dim k, iPos As Int32
            Dim sWork As String
            For k = 0 To aFileList.Length - 1
                iPos = InStr(aFileList(k), ",")
                If iPos > 0 Then
                    ' Trim also strips the carriage return left by splitting on LF only. A date
                    ' that DateTime.Parse cannot read throws, and the outer Catch then ends the
                    ' whole upload.
                    sWork = Mid(aFileList(k), iPos + 1).Replace(";", "").Trim()
                    aFileList(k) = Mid(aFileList(k), 1, iPos - 1).Trim()
                    aFileListDate(k) = DateTime.Parse(sWork)
                End If
            Next


            Dim arUniqueIds() As Int32
            arUniqueIds = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")

            Dim cnt, pos As Int32
            cnt = arUniqueIds.Length - 1
            pos = 0
            Dim ip As New clsInProgress
            With ip
                .SetCallingForm(Me)
                .FormCaption = "Upload Clips to Website"
                .IpMessage = "Uploading Music Clips.."
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .GaugeMaxValue = cnt
                .MakeModal = True
                .BeginForm()
            End With

            Dim sErrors As New System.Text.StringBuilder

            Dim dr As DatabaseCsdsX.MusicRecord
            Dim bTest As Boolean
            Dim sFilePathname, ffmpeg_exe_path, sRunArguments, sOutPathname As String
            Dim sOutFilename As String = ""
            Dim i As Int32
            Dim SideAFile As String
            Dim ClipPathname1, ClipPathname2 As String
            Dim ProcessThisFlag As Boolean
            Dim bLocalNewer As Boolean
            Dim iTrack As MusicX.EnumMusicTrack
            Dim sName1 As String
            Dim bOk As Boolean
            Dim sUpdate, sNumber As String

            ' i is incremented before use, so elements 1 through cnt are read and element 0 of
            ' arUniqueIds is never read. GaugeMaxValue is set to cnt so the gauge ends full on the
            ' last item.
            While i < cnt And Not ip.IsCancelled
                i += 1
                ip.TryDoEvents()

                dr = Csds2X.MusicDatabase.RecordReadByUniqueId(arUniqueIds(i), bTest, 1)
                sFilePathname = MusicX.GetMp3Pathname(dr.MusicPathname, bOk)
                If Not bOk Then
                    sErr.AppendLine("File not found = " & dr.MusicPathname)
                    GoTo NextMusic
                End If
                If dr.LabelId <= 0 Then
                    If Debugx Then sErr.AppendLine("Bad LabelId = " & CInt(dr.LabelId))
                    GoTo NextMusic
                End If
                If dr.UniqueId <> arUniqueIds(i) Then
                    sErr.AppendLine("Bad UniqueId = " & dr.UniqueId)
                    GoTo NextMusic
                End If
                ' Records with LabelId 20000 or above are always skipped, as are LabelId 116
                ' records whose LabelNumber is blank.
                If dr.LabelId >= 20000 Then GoTo NextMusic
                If dr.LabelId = 116 And dr.LabelNumber.Trim.Length <= 0 Then GoTo NextMusic

                sNumber = ""
                MusicX.MusicGetTrackAndLabelNumber(dr, iTrack, sNumber)
                Select Case iTrack
                    Case MusicX.EnumMusicTrack.SideA : sName1 = "A"
                    Case MusicX.EnumMusicTrack.SideB : sName1 = "B"
                    Case Else
                        sName1 = "UnknownTrack"
                        MsgBox("Unknown MusicTrack for MusicRec.UniqueId = " & dr.UniqueId)
                End Select


                ' Example: LabelId 116, number "45 B" and side A give "116_45_B_A.mp3". Illegal
                ' filename characters are removed only after the parts are joined.
                sOutFilename = RemoveCharX.RemoveIllegalFilenameCharacters(dr.LabelId & "_" & sNumber.Replace(" ", "_") & "_" & sName1 & ".mp3")
                sOutFilename = sOutFilename.Replace("%20", "")
                If Debugx Then MsgBox("OutFilename = " & sOutFilename)

                ProcessThisFlag = False
                iPos = ArraySearchX.IndexOfValueInStringArray(sOutFilename, aFileList, 0, aFileList.Length - 1, 0)
                If Debugx Then
                    msg = dr.Title & vbCrLf & _
                        Csds2X.MusicLabels.IdToLabelName(dr.LabelId, 4) & " " & sNumber & _
                        vbCrLf & "OutFilename = " & sOutFilename & vbCrLf & "IC = " & iPos
                    MyMsgBox2X.MyMsgBox2NoReturn(msg, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                End If
                ' A result of zero or above is treated as a name already listed on the server.
                If iPos >= 0 Then
                    bLocalNewer = False
                    ' With AllFlag set, a clip already on the server is always sent again.
                    ' Otherwise it is sent only when the server date is earlier than the local
                    ' file's modified time.
                    If AllFlag Then
                        bLocalNewer = True
                    ElseIf DateTime.Compare(aFileListDate(iPos), FileDateTime(sFilePathname)) < 0 Then
                        bLocalNewer = True
                    End If
                    If bLocalNewer Then
                        ' Here only the RecordId is needed, because the clip is already known to
                        ' exist on the server.
                        sReadUrl = "https://www.clipsite.example/recorddb/" & "pelsaza_get_clip_pathnames.php?" & _
                          "LabelId=" & dr.LabelId & "&Number=" & HtmlRoutX.HtmlUrlEncode(sNumber)
                        If Debugx Then
                            MyMsgBox2X.MyMsgBox2NoReturn("URL (1) = " & sReadUrl, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                        End If
                        ss = WebMiscRout.GetUrlContentsText(sReadUrl, Err, 0, 100, "", "")
                        If Err Then
                            sErr.AppendLine("Bad GetUrlContents C")
                            Exit While
                        End If

                        iRs = -1
                        ClipPathname1 = ""
                        ClipPathname2 = ""

                        Const EofTag1 As String = "<RecordId>"
                        ' Each tag length must equal the length of its tag text. Example: for
                        ' "<RecordId>42</RecordId>", InStr gives 1, so iStart = 11. The closing
                        ' tag starts at 13, so iTemp = 12 and Mid returns "42".
                        Const EofTag1Len As Int32 = 10
                        iStart = InStr(ss, EofTag1)
                        If iStart > 0 Then
                            iStart = iStart + EofTag1Len
                            iTemp = InStr(ss, "</RecordId>") - 1
                            ' This check rejects an empty value, and also a missing closing tag,
                            ' where InStr returns 0 and iTemp becomes -1.
                            If iStart <= iTemp Then
                                If Debugx Then MsgBox("Internal = " & Mid(ss, iStart, (iTemp - iStart + 1)))
                                iRs = NetMisc.ValInt32(Mid(ss, iStart, (iTemp - iStart + 1)))
                            End If
                        End If

                        ProcessThisFlag = iRs > 0
                        If Debugx Then MsgBox("WebRecordId = " & iRs)
                    End If
                Else
                    If Debugx Then MsgBox("NOT on WEB")

                    ' The clip name is not listed on the server. The stored pathnames for both
                    ' sides are read to see whether this side still lacks a clip.
                    sReadUrl = "https://www.clipsite.example/recorddb/" & "pelsaza_get_clip_pathnames.php?" & _
                      "LabelId=" & dr.LabelId & "&Number=" & HtmlRoutX.HtmlUrlEncode(sNumber)
                    ss = WebMiscRout.GetUrlContentsText(sReadUrl, Err, 0, 100, "", "")
                    If Err Then
                        sErr.AppendLine("Bad GetUrlContents C")
                        Exit While
                    End If
                    If Debugx Then
                        MyMsgBox2X.MyMsgBox2NoReturn("URL (2) = " & sReadUrl, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                        MyMsgBox2X.MyMsgBox2NoReturn("Searching..." & vbCrLf & vbCrLf & ss, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    End If


                    iRs = -1
                    ClipPathname1 = ""
                    ClipPathname2 = ""

                    Const EofTag1 As String = "<RecordId>"
                    Const EofTag1Len As Int32 = 10
                    iStart = InStr(ss, EofTag1)
                    If iStart > 0 Then
                        iStart = iStart + EofTag1Len
                        iTemp = InStr(ss, "</RecordId>") - 1
                        If iStart <= iTemp Then
                            iRs = NetMisc.ValInt32(Mid(ss, iStart, (iTemp - iStart + 1)))
                        End If
                    End If

                    Const EofTag2 As String = "<ClipPathname1>"
                    Const EofTag2Len As Int32 = 15
                    iStart = InStr(ss, EofTag2)
                    If iStart > 0 Then
                        iStart = iStart + EofTag2Len
                        iTemp = InStr(ss, "</ClipPathname1>") - 1
                        If iStart <= iTemp Then
                            ClipPathname1 = Mid(ss, iStart, (iTemp - iStart + 1))
                        End If
                    End If

                    Const EofTag3 As String = "<ClipPathname2>"
                    Const EofTag3Len As Int32 = 15
                    iStart = InStr(ss, EofTag3)
                    If iStart > 0 Then
                        iStart = iStart + EofTag3Len
                        iTemp = InStr(ss, "</ClipPathname2>") - 1
                        If iStart <= iTemp Then
                            ClipPathname2 = Mid(ss, iStart, (iTemp - iStart + 1))
                        End If
                    End If

                    If iRs <= 0 Then
                        ProcessThisFlag = False
                        sErr.AppendLine("Not found on web  --  " & Csds2X.MusicLabels.IdToLabelName(dr.LabelId, 4) & " " & sNumber & "  --  " & dr.Title)
                        If Debugx Then MsgBox("WebRecordId <= 0")
                        GoTo NextMusic
                    End If

                    Select Case iTrack
                        Case MusicX.EnumMusicTrack.SideA
                            ' A side is sent when AllFlag is set or when its stored pathname is
                            ' empty.
                            ProcessThisFlag = AllFlag Or ClipPathname1.Length <= 0
                            If Debugx Then MsgBox("SideA: ProcessThisFlag = " & ProcessThisFlag)
                        Case MusicX.EnumMusicTrack.SideB
                            ProcessThisFlag = AllFlag Or ClipPathname2.Length <= 0
                            If Debugx Then MsgBox("SideB: ProcessThisFlag = " & ProcessThisFlag)
                        Case Else
                            ProcessThisFlag = False
                            GoTo NextMusic
                    End Select

                End If


                If Not ProcessThisFlag Then GoTo NextMusic

                ' The encoder works in a fixed folder. The source is copied to a fixed input name,
                ' so every run reads in.mp3.
                SideAFile = FileRoutX.FolderAndFilename("C:\DrasaRo\ffmpeg\bin", "in.mp3")
                sOutPathname = FileRoutX.FolderAndFilename("C:\DrasaRo\ffmpeg\bin", sOutFilename)

                ' Both files are deleted first. Otherwise a file left by an earlier run could pass
                ' the existence check below. Also, without -y, ffmpeg stops to ask before
                ' overwriting an existing output.
                FileRoutX.FileDelete(SideAFile, 0)
                FileRoutX.FileDelete(sOutPathname, 0)

                FileCopy(sFilePathname, SideAFile)

                ' Despite its name, this string holds the encoder arguments. "-ss 0 -t 30" before
                ' "-i" keeps the first 30 seconds. "-acodec copy" copies the audio stream without
                ' re-encoding.
                ffmpeg_exe_path = "-ss 0 -t 30 -i """ & SideAFile & """ -acodec copy """ & sOutPathname & """"
                sRunArguments = FileRoutX.FolderAndFilename("C:\DrasaRo\ffmpeg\bin", "ffmpeg.exe")
                Dim proc As Process
                proc = Process.Start(sRunArguments, ffmpeg_exe_path)
                ' This blocks the form thread until the encoder exits, so the progress form does
                ' not refresh and cannot be cancelled during a cut.
                proc.WaitForExit()
                proc.Dispose()

                If Not NorleniaMisc.ExistFile(sOutPathname) Then
                    sErr.AppendLine("OutPathname does not exist  --  " & dr.Title & "  ==  WebRecordId = " & iRs & " -- " & sOutFilename)
                    GoTo NextMusic
                End If

                ' An output of 5000 bytes or less is treated as a failed cut and is not uploaded.
                If FileLen(sOutPathname) <= 5000 Then
                    sErr.AppendLine("OutPathname too small  --  " & dr.Title & "  ==  WedRecordId = " & iRs & " -- " & sOutFilename)
                    GoTo NextMusic
                End If

                Dim ErrFtp As Boolean
                ' The clip is deleted after the attempt whether it succeeded or not. Here a True
                ' ErrFtp means success; False is logged as a failure.
                UploadRoutHttp.HttpUploadAndWait(Me, "Http - Upload File", "https://www.clipsite.example/csdsupload/" & "recorddbupload.php", sOutPathname, "", ErrFtp, 5)
                FileRoutX.FileDelete(sOutPathname, 0)
                If Not ErrFtp Then
                    sErr.AppendLine("Error of FtpUploader")
                    GoTo NextMusic
                End If

                ' The column is chosen by side: side A writes ClipPathname1 and side B writes
                ' ClipPathname2.
                sUpdate = "UPDATE RecordList SET "
                Select Case iTrack
                    Case MusicX.EnumMusicTrack.SideA
                        sUpdate = sUpdate & "ClipPathname1"
                    Case MusicX.EnumMusicTrack.SideB
                        sUpdate = sUpdate & "ClipPathname2"
                    Case Else : MsgBox("Bad MusicTrack = " & iTrack.ToString)
                End Select
                ' Single quotes are doubled so the filename stays one SQL string literal. iRs is
                ' an integer and goes in unquoted.
                sUpdate = sUpdate & " = '" & sOutFilename.Replace("'", "''") & "'"
                sUpdate = sUpdate & " WHERE RecordId = " & iRs
                WebExecSql.WebExecSql.ExecuteSqlStr(Me, dr.Title, sUpdate, Err, sMsg, 0)
                If Err Then
                    sErr.AppendLine("WebSqlExecSqlStr error")
                Else
                    sErr.AppendLine(dr.Title & "  ==  WebRecordId = " & iRs & " -- " & sOutFilename)
                End If

                ' pos counts only the clips that passed every step up to the catalog update. i
                ' counts every record scanned.
                pos += 1
                ip.LowerText = pos.ToString

NextMusic:

                ip.GaugeValue = i

            End While

            ip.EndForm()
            ip = Nothing

            If sErrors.Length > 0 Then
                MYMSGBOXX.MyTextViewerOwner(Me, -1, -1, MyMsgBox2X.MMB2.NONE, "Error List", "", sErrors.ToString(), "", 12803, 1600, 0)
            End If

            ' The count shows how far the loop got, which is less than the selection if the run
            ' was cancelled.
            MYMSGBOXX.MyTextViewerOwner(Me, -1, -1, MyMsgBox2X.MMB2.NONE, "Upload Web Clips", "", i & " item(s) scanned" & vbCrLf & vbCrLf & sErr.ToString(), "", 12803, 1600, 8192)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuWebUploadClips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWebUploadClips.Click
        MeWebUploadClips()
    End Sub

    Private Sub mnuToolsElsatecUpdateSql_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsElsatecUpdateSql.Click

        MsgBox("*** ElsatecUpdateSql")


    End Sub


    Private Sub mnuFilterSortByTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterSortByTitle.Click
        Csds2X.MusicDatabase.FilterButtonSortByTitle(CurFilterButtonIndex)
    End Sub


    Private Sub ContextMenuFilterButton_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuFilterButton.Opening
        Try
            ' Any exception while reading the filter leaves the menu item in its previous enabled
            ' state.
            Dim fr As MusicDatabaseRoutX.MusicFilterRecordNew = Csds2X.MusicDatabase.FilterButtonNthItemGet(CurFilterButtonIndex)

            Dim bEnableSort As Boolean = True
            ' Sorting by title is offered unless the button is already sorted on Title with
            ' SortOrder 1.
            If fr.SortFieldName = "Title" AndAlso fr.SortOrder = 1 Then
                bEnableSort = False
            End If
            mnuFilterSortByTitle.Enabled = bEnableSort
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuMusicCompositeHistoryList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMusicCompositeHistoryList.Click
        MusicHistoryListRoutX.MusicCompositeHistoryShow()
    End Sub

    Private Sub mnuWebUploadRatingBpmDuration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWebUploadRatingBpmDuration.Click
        MeUploadRatingBpmDuration()
    End Sub


    Private Sub MeUploadRatingBpmDuration()
        Try
            If Not WebMiscRout.GotInternetConnection("MusicLoad.WebUploadRatingBpmDuration", True) Then
                Exit Sub
            End If
            If Not WebExecSql.WebExecSql.PromptForPassword(Me) Then
                Exit Sub
            End If

            Dim bTest As Boolean

            Dim Rs As DatabaseCsdsX.MusicRecord

            Dim Debug01 As Boolean = False

            Dim sErrOut As New System.Text.StringBuilder


            Dim arUniqueIds() As Int32
            arUniqueIds = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")


            Dim k1, k5 As Int32
            k5 = arUniqueIds.Length - 1
            k1 = 0
            Dim ip As New clsInProgress
            With ip
                .SetCallingForm(Me)
                .FormCaption = "Upload Rating, Bpm, Duration"
                .IpMessage = "Uploading Rating, Bpm, Durations.."
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .GaugeMaxValue = k5
                .MakeModal = True
                .BeginForm()
            End With


            Dim sErr As New System.Text.StringBuilder

            Dim pWrite As Boolean

            ' As in the clip upload, k1 is incremented before use, so element 0 of arUniqueIds is
            ' never read.
            While k1 < k5 And Not ip.IsCancelled
                k1 += 1
                ip.TryDoEvents()

                Rs = Csds2X.MusicDatabase.RecordReadByUniqueId(arUniqueIds(k1), bTest, 1)

                If Rs.LabelId <= 0 Then
                    If Debug01 Then
                        sErrOut.AppendLine("Bad LabelId = " & CInt(Rs.LabelId))
                    End If
                    GoTo NextMusic
                End If
                If Rs.UniqueId <> arUniqueIds(k1) Then
                    sErrOut.AppendLine("Bad UniqueId = " & Rs.UniqueId)
                    GoTo NextMusic
                End If
                ' These are the same skip rules as the clip upload, so both commands act on the
                ' same records.
                If Rs.LabelId >= 20000 Then
                    GoTo NextMusic
                End If
                If Rs.LabelId = 116 And Rs.LabelNumber.Trim.Length <= 0 Then
                    GoTo NextMusic
                End If
                ' Here the stored MusicPathname is checked as it stands, without the
                ' GetMp3Pathname lookup that the clip upload uses.
                If Not NorleniaMisc.ExistFile(Rs.MusicPathname) Then
                    sErrOut.AppendLine("File not found = " & Rs.MusicPathname)
                    GoTo NextMusic
                End If

                MusicX.MusicUpdateRatingBpmDuration(Rs, pWrite)


NextMusic:

                ip.GaugeValue = k1

            End While

            ip.EndForm()
            ip = Nothing

            MsgBox("Done")

            Return

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuToolsRenameMusicFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsRenameMusicFiles.Click
        MeRenameMusicFiles()
    End Sub


End Class
