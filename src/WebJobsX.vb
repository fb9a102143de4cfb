''' <summary>
''' The web jobs of the main menu: the web windows, upgrading the program and its data files,
''' the auto update of the reference databases, the download of the web sequence databases, and
''' the creation and upload of the upgrade files.
''' </summary>
Module WebJobsX

    ' Where the data files, upgrade files and web sequence databases are kept on the web.
    Const URL_DATA_FILES As String = "https://www.datafiles.example/csds2/"

    ' The web sequence databases (made by frmWebChoreoDatabase.UpdateWebSeqDatabases): "W", the
    ' level, then "SCS", "", "ZB" or "ZL" for the sequence type.
    ReadOnly WEB_SEQ_LEVELS() As String = {"M", "PL", "A1", "A2", "C1", "C2", "C3A", "C3B"}
    ReadOnly WEB_SEQ_TYPES() As String = {"SCS", "", "ZB", "ZL"}

    Public Sub WebChoreoDatabaseShow()
        If FormWebChoreoDatabase Is Nothing OrElse FormWebChoreoDatabase.IsDisposed Then FormWebChoreoDatabase = New frmWebChoreoDatabase
        FormEnsureVisible(WebChoreoDatabaseLoadedFlag, FormWebChoreoDatabase)
    End Sub

    Public Sub WebExecuteSqlShow(ByVal OwnerForm As Form)
        Using Frm As New frmWebExecuteSql
            Frm.ShowDialog(OwnerForm)
        End Using
    End Sub

    Public Sub WebUpdateShow(ByVal OwnerForm As Form)
        Using Frm As New frmWebUpdate
            Frm.ShowDialog(OwnerForm)
        End Using
    End Sub

    ''' <summary>
    ''' Checks the web for a newer program and, when there is one, downloads and installs it.
    ''' </summary>
    Public Sub UpgradeProgramFromWeb(ByVal OwnerForm As Form)
        Dim CanUpdateFlag As Boolean
        UpdateProgram.CheckForExeUpdate(CanUpdateFlag)
        If CanUpdateFlag Then UpdateProgram.UpdateExe(OwnerForm, False)
    End Sub

    ''' <summary>
    ''' Asks which items to act on; Values gives the starting ticks. Nothing when cancelled.
    ''' </summary>
    Private Function MeChoose(ByVal Caption As String, ByVal Texts() As String, ByVal Values() As Boolean) As Boolean()
        Dim Frm As New frmMultipleCheckbox
        Frm.InitializeFormIcon(MasterImageList, 235)
        Frm.NBox = Texts.Length
        Frm.FormCaption = Caption
        Frm.CheckText = {""}.Concat(Texts).ToArray
        Frm.CheckValue = {False}.Concat(Values).ToArray
        Frm.ShowDialog()
        If Frm.ReturnValue <> MsgBoxResult.Ok Then Return Nothing
        Return Frm.CheckValue
    End Function

    ''' <summary>
    ''' Downloads one file of the data-file site to Pathname; True when it arrived. A failed
    ''' download leaves no file.
    ''' </summary>
    Private Function MeDownload(ByVal WebFilename As String, ByVal Pathname As String) As Boolean
        Dim Dl As New clsWebDownloadWithProgressBar
        Dl.Caption = "Csds2 - Download File"
        Dl.StartDownload(URL_DATA_FILES & WebFilename, Pathname, 1)
        If Dl.WaitForCompletion Then Return True
        FileDelete(Pathname, 0)
        Return False
    End Function

    ''' <summary>
    ''' Downloads a database file that replaces Pathname as it is: CloseDb closes the program's
    ''' open copy before the file is replaced and OpenDb opens it again. True when it was replaced.
    ''' </summary>
    Private Function MeReplaceDatabase(ByVal WebFilename As String, ByVal Pathname As String, ByVal CloseDb As Action, ByVal OpenDb As Action) As Boolean
        Dim TempPathname As String = Pathname & ".tmp"
        If Not MeDownload(WebFilename, TempPathname) Then Return False
        If CloseDb IsNot Nothing Then CloseDb()
        FileDelete(Pathname, 0)
        IO.File.Move(TempPathname, Pathname)
        If OpenDb IsNot Nothing Then OpenDb()
        Return True
    End Function

    ''' <summary>
    ''' Downloads the chosen upgrade files (CSDS1.UPGRADE_FILENAME_*) and applies each: the parse
    ''' and snapshot databases through their own upgrade step, which runs when the database is
    ''' opened again, the contra calls through its auto update, the others by replacing the
    ''' database file.
    ''' </summary>
    Public Sub UpgradeDataFilesFromWeb()
        Dim Done As New System.Text.StringBuilder
        Try
            Dim Texts() As String = {"Parse database (SQPARSE)", "Snapshot database (SQPROOF.UPG)", "Getin database (GETIN.UPG)", "Getout database (GETOUT.UPG)", _
                    "Contra calls database (CONTRA.UPG)", "Abbreviation database (ABBREV1.UPG)", "Parts database (PARTS.UPG)", "List database (List.mdb)", _
                    "Chest definitions database (ELLAVAN_CHEST.UPG)", "Web choreo database (WEB_CHOREO.UPG)", "Definition database (DEFINITION.UPG)", _
                    "Round cue sheet database (ROUND_CUE.UPG)", "Square cue sheet database (SquareCue.mdb)", "Lyrics database (Lyrics.mdb)"}
            Dim Pick() As Boolean = MeChoose("Upgrade data files from web", Texts, Texts.Select(Function(T) True).ToArray)
            If Pick Is Nothing Then Exit Sub
            If Not GotInternetConnection("UpgradeDataFilesFromWeb", True) Then Exit Sub
            If Pick(1) AndAlso MeDownload(CSDS1.UPGRADE_FILENAME_PARSE.Replace(".UPG", ".DAT"), FolderAndFilename(ParseFolder, CSDS1.UPGRADE_FILENAME_PARSE)) Then
                PARSROUTX.ParseDatabaseClose()
                PARSROUTX.ParseDatabaseOpen(0)
                Done.AppendLine("Parse database")
            End If
            If Pick(2) AndAlso MeDownload(CSDS1.UPGRADE_FILENAME_SNAPSHOT, FolderAndFilename(SnapshotFolder, CSDS1.UPGRADE_FILENAME_SNAPSHOT)) Then
                SnapDbRout.SnapDatabaseClose()
                SnapDbRout.SnapDatabaseOpen()
                Done.AppendLine("Snapshot database")
            End If
            For I As Integer = 3 To 4
                Dim Name As String = If(I = 3, "GETIN", "GETOUT")
                Dim UpgPath As String = FolderAndFilename(GetoutFolder, Name & ".UPG")
                If Pick(I) AndAlso MeDownload(Name & ".UPG", UpgPath) Then
                    SQDBRT2X.SqdbDatabaseClose()
                    IO.File.Copy(UpgPath, FolderAndFilename(GetoutFolder, Name & SQDBRT2X.SQDB_EXTENSION_DAT), True)
                    FileDelete(UpgPath, 0)
                    ' The permutation index belongs to the old records; the next open rebuilds it.
                    FileDelete(FolderAndFilename(GetoutFolder, Name & SQDBRT2X.SQDB_EXTENSION_PNA), 0)
                    Done.AppendLine(If(I = 3, "Getin database", "Getout database"))
                End If
            Next I
            If Pick(5) Then ContraCallsDatabase.AutoUpdateFromWebBegin()
            ' The others are their database files.
            If Pick(6) AndAlso MeReplaceDatabase(CSDS1.UPGRADE_FILENAME_ABBREVIATION, FolderAndFilename(AbbrevFolder, DatabaseCsdsX.ABBREV_1_FILENAME), _
                    Sub() AbbreviationDatabase.DatabaseClose(), Sub() AbbreviationDatabase.DatabaseOpen(CS.OpenFlagEnum.NORMAL)) Then Done.AppendLine("Abbreviation database")
            If Pick(7) AndAlso MeReplaceDatabase(CSDS1.UPGRADE_FILENAME_PARTS, FolderAndFilename(MdbFolder, PARTS_DATABASE_FILENAME), _
                    Sub() PartsDatabase.MyDispose(), Sub() PartsDatabase.Init()) Then Done.AppendLine("Parts database")
            If Pick(8) AndAlso MeReplaceDatabase(CSDS1.UPGRADE_FILENAME_LIST, FolderAndFilename(MdbFolder, CSDS1.UPGRADE_FILENAME_LIST), _
                    Sub() ListDatabase.DatabaseClose(), Sub() ListDatabase.DatabaseOpen(0)) Then Done.AppendLine("List database")
            ' Each window of the chest definitions opens the file itself.
            If Pick(9) AndAlso MeReplaceDatabase(CSDS1.UPGRADE_FILENAME_ELLAVAN_CHEST, FolderAndFilename(MdbFolder, ELLAVAN_CHEST_DATABASE_FILENAME), _
                    Nothing, Nothing) Then Done.AppendLine("Chest definitions database")
            If Pick(10) AndAlso MeReplaceDatabase(CSDS1.UPGRADE_FILENAME_WEB_CHOREO, FolderAndFilename(MdbFolder, "WebChoreo.mdb"), _
                    Sub() WebChoreoDatabase.MyDispose(), Sub() WebChoreoDatabase = New clsWebChoreoDatabase) Then Done.AppendLine("Web choreo database")
            If Pick(11) AndAlso MeReplaceDatabase(CSDS1.UPGRADE_FILENAME_DEFINITION, FolderAndFilename(MdbFolder, DEFINITION_DATABASE_FILENAME), _
                    Sub() DefinitionDatabase.DatabaseClose(), Sub() DefinitionDatabase.DatabaseOpen(False)) Then Done.AppendLine("Definition database")
            ' The round cue sheets are opened where they are read.
            If Pick(12) AndAlso MeReplaceDatabase(CSDS1.UPGRADE_FILENAME_ROUND_CUE, RoundCueRoutX.RoundCueDatabasePathname(), _
                    Nothing, Nothing) Then Done.AppendLine("Round cue sheet database")
            If Pick(13) AndAlso MeReplaceDatabase(CSDS1.UPGRADE_FILENAME_SQUARE_CUE, FolderAndFilename(MdbFolder, CSDS1.UPGRADE_FILENAME_SQUARE_CUE), _
                    Sub() CueSheetDatabase.DatabaseClose(), Sub() CueSheetDatabase.Init()) Then Done.AppendLine("Square cue sheet database")
            If Pick(14) AndAlso MeReplaceDatabase(CSDS1.UPGRADE_FILENAME_LYRICS, FolderAndFilename(MdbFolder, CSDS1.UPGRADE_FILENAME_LYRICS), _
                    Sub() LyricsDatabase.MyDispose(), Sub() LyricsDatabase = New clsLyricsDatabase) Then Done.AppendLine("Lyrics database")
            If Done.Length > 0 Then MyMsgBox2NoReturn("Upgraded:" & vbCrLf & vbCrLf & Done.ToString, MsgBoxStyle.OkOnly, "Upgrade data files from web", MMB2.NONE, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Updates the chosen reference databases from the web, each by its own auto update. The
    ''' date of each one's last update is shown beside it.
    ''' </summary>
    Public Sub AutoUpdateFromWeb(ByVal OwnerForm As Form)
        Try
            Dim Names() As String = {"Help database", "FAQ database", "Contra calls database", "Web choreo database"}
            Dim Files() As String = {"HELPDB.MDB", FilenameFromPathname(FaqDatabase.DatabasePathname), "ContraCalls.mdb", "WebChoreo.mdb"}
            For I As Integer = 0 To Names.Length - 1
                Names(I) &= "  (last updated " & RegistryReadString(RegUpgradedDate(Files(I)), "never") & ")"
            Next I
            Dim Pick() As Boolean = MeChoose("Auto update from web", Names, {True, True, True, True})
            If Pick Is Nothing Then Exit Sub
            If Not GotInternetConnection("AutoUpdateFromWeb", True) Then Exit Sub
            If Pick(1) Then HelpDatabase.AutoUpdateFromWeb(OwnerForm)
            If Pick(2) Then FaqDatabase.AutoUpdateFromWeb()
            If Pick(3) Then ContraCallsDatabase.AutoUpdateFromWebBegin()
            If Pick(4) Then
                WebChoreoDatabase.AutoUpdateFromWebBegin(OwnerForm, True)
                Do While WebChoreoDatabase.UpdateIpFlag
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Loop
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the web sequence databases of the chosen levels (all four sequence types of
    ''' each) into the sequence folder; a database of the same name is replaced.
    ''' </summary>
    Public Sub DownloadSeqDatabasesFromWeb()
        Dim Done As New System.Text.StringBuilder
        Dim ReplaceFlag As Boolean
        Try
            Dim Pick() As Boolean = MeChoose("Download seq databases from web", WEB_SEQ_LEVELS.Select(Function(L) "W" & L & "  (" & L & " level)").ToArray, _
                                             WEB_SEQ_LEVELS.Select(Function(L) False).ToArray)
            If Pick Is Nothing Then Exit Sub
            If Not GotInternetConnection("DownloadSeqDatabasesFromWeb", True) Then Exit Sub
            For I As Integer = 1 To WEB_SEQ_LEVELS.Length
                If Not Pick(I) Then Continue For
                For Each T As String In WEB_SEQ_TYPES
                    Dim DbName As String = "W" & WEB_SEQ_LEVELS(I - 1) & T
                    Dim Pathname As String = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(DbName)
                    Dim TempPathname As String = Pathname & ".tmp"
                    If Not MeDownload(FilenameFromPathname(Pathname), TempPathname) Then
                        FileDelete(TempPathname, 0)
                        Continue For
                    End If
                    If ExistFile(Pathname) Then SeqDbRoutX.SeqDatabaseDelete(DbName, ReplaceFlag, 3)
                    IO.File.Move(TempPathname, Pathname)
                    Done.AppendLine(DbName)
                Next T
            Next I
            SeqDatabaseList.Refresh()
            MyMsgBox2NoReturn(If(Done.Length > 0, "Downloaded:" & vbCrLf & vbCrLf & Done.ToString, "Nothing downloaded."), MsgBoxStyle.OkOnly, "Download seq databases from web", MMB2.NONE, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Uploads a data file as it is (ABBREV1.DB, SQPARSE.DAT) or, for the getin and getout
    ''' databases, a copy named .UPG made in the output folder.
    ''' </summary>
    Public Sub UploadDataFile(ByVal Pathname As String, ByVal UploadName As String)
        Dim SuccessFlag As Boolean
        Try
            If Not ExistFile(Pathname) Then
                MyMsgBox2X.MyMsgBoxExclamation("File not found:" & vbCrLf & vbCrLf & Pathname)
                Exit Sub
            End If
            If Not GotInternetConnection("UploadDataFile", True) Then Exit Sub
            If Not String.Equals(FilenameFromPathname(Pathname), UploadName, StringComparison.OrdinalIgnoreCase) Then
                Dim CopyPathname As String = FolderAndFilename(OutputFolder, UploadName)
                IO.File.Copy(Pathname, CopyPathname, True)
                Pathname = CopyPathname
            End If
            UploadToEllavanDotNetCsds2(Pathname, SuccessFlag, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub UploadAbbreviationDatabase()
        UploadDataFile(FolderAndFilename(AbbrevFolder, DatabaseCsdsX.ABBREV_1_FILENAME), DatabaseCsdsX.ABBREV_1_FILENAME)
    End Sub

    Public Sub UploadParseDatabase()
        PARSROUTX.ParseDatabaseClose()
        UploadDataFile(FolderAndFilename(ParseFolder, "SQPARSE.DAT"), "SQPARSE.DAT")
        PARSROUTX.ParseDatabaseOpen(0)
    End Sub

    Public Sub UploadGetinGetoutUpgrade(ByVal Name As String)
        SQDBRT2X.SqdbDatabaseClose()
        UploadDataFile(FolderAndFilename(GetoutFolder, Name & SQDBRT2X.SQDB_EXTENSION_DAT), Name & ".UPG")
    End Sub

End Module
