Module CSDSINITX
    ' Start-up of the program, the mirror of CSDSTERMX.CsdsTerm: frmMain's timerLoad runs CsdsInit
    ' once the main window shows. OkayFlag False means the program must end (no data folder, or
    ' the user cancelled the user key dialogs).

    Private Const REG_RUN_FROM_PORTABLE_DRIVE_FLAG As String = "RunFromPortableDriveFlag"

    Public Sub CsdsInit(ByRef OkayFlag As Boolean)
        OkayFlag = False
        If CsdsInitIpFlag Then Exit Sub
        CsdsInitIpFlag = True
        Try
            StartupDebugFlag = GetSwitchX.CommandLineSwitchExists("/debug")

            ' Data folder; Cancel in frmAppFolder ends the program.
            MainX.MainCurrentlyProcessing("Locating data folder", False)
            Dim FolderOkay As Boolean
            AppDataFolderX.GetAppDataFolder(frmMain, CSDS1.PROGRAM_NAME, "", FolderOkay, 0S)
            If Not FolderOkay Then Exit Try
            MeFoldersInit()
            PortableDriveInit()

            ' Licence: users of userinfo.mdb, then the user key of this machine.
            MainX.MainCurrentlyProcessing("Checking user key", False)
            Dim NotExistFlag As Boolean
            USERROUTX.UserInfoGetPathname(NotExistFlag, 0S)
            USERROUTX.UserInfoRead(USERROUTX.LM_CSDS)
            CsdsVersionChangedFlag = (RegistryX.RegistryReadString(USERROUTX.REG_REVISION, "") <> Misc.ProgramVersion(1))
            Dim LicenseOkay As Boolean
            USERROUTX.UserGetLicensedUser(USERROUTX.LM_CSDS, CsdsVersionChangedFlag, LicenseOkay, 0S)
            If Not LicenseOkay Then Exit Try
            If StartupDebugFlag Then CsdsX.StartupDebug(1)

            ' The global objects come first: CsdsRegistryRead hands settings to some of them
            ' (MusicQuick, HelpDatabase).
            MeDatabasesOpen()
            MeStep("Reading settings", Sub() IniFileX.CsdsRegistryRead())
            MeHistoriesInit()
            If StartupDebugFlag Then CsdsX.StartupDebug(2)
            MeStep("Opening parse database", Sub() PARSROUTX.ParseDatabaseOpen(0S))
            MeStep("Opening snapshot database", Sub() SnapDbRout.SnapDatabaseOpen())
            If MainAbortProgramFlag Then Exit Try
            MeSettingsRead()
            If StartupDebugFlag Then CsdsX.StartupDebug(3)
            MeStep("", Sub() UpdateProgram.BackgroundCheckForExeUpdate())
            OkayFlag = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        Finally
            CsdsInitIpFlag = False
            MainX.MainCurrentlyProcessing("", False)
        End Try
    End Sub

    ' One step of the start-up: a failure is reported and the start goes on with the next step.
    Private Sub MeStep(ByVal What As String, ByVal Work As Action)
        Try
            If What.Length > 0 Then MainX.MainCurrentlyProcessing(What, False)
            Work()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, What)
        End Try
    End Sub

    ' The program's files lie in the data folder; the folders that Preferences lets the user
    ' choose are kept in the registry.
    Private Sub MeFoldersInit()
        Dim DataFolder As String = AppDataFolderX.AppDataFolder.TrimEnd("\"c)
        MdbFolder = DataFolder
        DatabaseSchemaX.DatabaseSchemaCreateMissing(MdbFolder)
        AbbrevFolder = DataFolder
        CallerlabFolder = DataFolder
        DanceFolder = DataFolder
        ' The getin/getout databases are every .DAT file of their folder: a folder of their own keeps
        ' the data folder's other .DAT files (SQPARSE.DAT, PrintList.dat) out of that list.
        GetoutFolder = FileRoutX.FolderAndFilename(DataFolder, "Getout")
        If Not NorleniaMisc.ExistFolder(GetoutFolder) Then System.IO.Directory.CreateDirectory(GetoutFolder)
        GengoFileCreateMissing(DataFolder)
        LabelsFolder = DataFolder
        ParseFolder = DataFolder
        PermuteFolder = DataFolder
        PictureFolder = DataFolder
        SeqFolder = DataFolder
        SnapshotFolder = DataFolder
        OutputFolder = RegistryX.RegistryReadString(REG_OUTPUT_FOLDER, DataFolder)
        TempFolder = RegistryX.RegistryReadString(REG_TEMP_FOLDER, System.IO.Path.GetTempPath.TrimEnd("\"c, "/"c))
        If Not NorleniaMisc.ExistFolder(TempFolder) Then TempFolder = DataFolder
        HtmlTempFolder = TempFolder
        Mp3Folder = RegistryX.RegistryReadString(REG_MP3_FOLDER, "")
        CueSheetFolder = RegistryX.RegistryReadString(REG_CUE_SHEET_FOLDER, "")
        LyricsFolder = RegistryX.RegistryReadString(REG_LYRICS_FOLDER, "")
        DocumentFolder = RegistryX.RegistryReadString(REG_DOCUMENT_FOLDER, "")
    End Sub

    ' GETOUT.GEN, the getout call sequences that Generate getouts from snapshots tries
    ' (SnapGenerateGetoutX): each a count, an enable flag and its handles; -1 ends. Here the
    ' one-call resolves: allemande left, right and left grand, promenade, home.
    Public Sub GengoFileCreateMissing(ByVal Folder As String)
        Dim Pathname As String = FileRoutX.FolderAndFilename(Folder, DatabaseCsdsX.GENGO_FILENAME)
        If System.IO.File.Exists(Pathname) Then Exit Sub
        Dim N As Integer = FreeFile()
        FileOpen(N, Pathname, OpenMode.Binary)
        For Each Handle As Short In {1429S, 1356S, 1430S, 1508S}
            FilePut(N, 1S) : FilePut(N, True) : FilePut(N, Handle)
        Next
        FilePut(N, -1S)
        FileClose(N)
    End Sub

    ' The global objects of Csds2X; their constructors and Init open their own files. Each is a
    ' step of its own, so one database that fails to open leaves the others usable.
    Private Sub MeDatabasesOpen()
        Const W As String = "Opening databases"
        MeStep(W, Sub() DanceManager = New clsDanceManager)
        MeStep(W, Sub() DatesDatabase = New clsDatesDatabase)
        MeStep(W, Sub()
                      MusicDatabase = New clsMusicDatabase
                      MusicDatabase.Init(True)
                  End Sub)
        MeStep(W, Sub()
                      EditMusicDatabase = New clsMusicDatabase
                      EditMusicDatabase.Init(False)
                  End Sub)
        MeStep(W, Sub()
                      MusicFlags = New clsMusicFlags
                      MusicFlags.DatabaseInit()
                  End Sub)
        MeStep(W, Sub()
                      MusicLabels = New clsMusicLabels
                      MusicLabels.RefreshData()
                  End Sub)
        MeStep(W, Sub() MusicHistory = New clsMusicHistory)
        MeStep(W, Sub() MusicQueue = New clsMusicList(MusicX.EnumMusicListType.MusicQueue))
        MeStep(W, Sub() MusicSpecialEvents = New clsMusicList(MusicX.EnumMusicListType.SpecialEvents))
        MeStep(W, Sub()
                      MusicQuick = New clsMusicQuick
                      MusicQuick.RegistryRead()
                      MusicQuick.DataRead(1S)
                  End Sub)
        MeStep(W, Sub()
                      ContraCallsDatabase = New clsContraCallsDatabase
                      ContraCallsDatabase.Init()
                  End Sub)
        MeStep(W, Sub()
                      HelpDatabase = New clsHelpDatabase
                      HelpDatabase.DatabaseOpen(CSDS_HELP_DATABASE_PROGRAM_ID, FileRoutX.FolderAndFilename(MdbFolder, "Help.mdb"), 1S)
                  End Sub)
        MeStep(W, Sub()
                      FaqDatabase = New clsFaqDatabase
                      FaqDatabase.DatabaseOpen(FileRoutX.FolderAndFilename(MdbFolder, "faq.mdb"))
                  End Sub)
        MeStep(W, Sub()
                      ListDatabase = New clsListDatabase
                      ListDatabase.DatabaseOpen(0)
                  End Sub)
        MeStep(W, Sub()
                      AbbreviationDatabase = New clsAbbreviationDatabase
                      AbbreviationDatabase.DatabaseOpen(CS.OpenFlagEnum.NORMAL)
                  End Sub)
        MeStep(W, Sub()
                      CueSheetDatabase = New clsCueSheetDatabase
                      CueSheetDatabase.Init()
                  End Sub)
        MeStep(W, Sub()
                      DefinitionDatabase = New clsDefinitionDatabase
                      Dim DefinitionErrorFlag As Boolean
                      DefinitionDatabase.DatabaseOpen(DefinitionErrorFlag)
                  End Sub)
        MeStep(W, Sub() LyricsDatabase = New clsLyricsDatabase)
        MeStep(W, Sub()
                      PartsDatabase = New clsPartsDatabase
                      PartsDatabase.Init()
                  End Sub)
        MeStep(W, Sub() WebChoreoDatabase = New clsWebChoreoDatabase)
        MeStep(W, Sub()
                      SeqDatabaseList = New clsSeqDatabaseList
                      SeqDatabaseList.Refresh()
                  End Sub)
        MeStep(W, Sub() TipTimer = New clsTipTimer)
    End Sub

    ' Recent sequences, the sequence print list and recent dances (shown in the Dance menu).
    Private Sub MeHistoriesInit()
        Const W As String = "Reading histories"
        MeStep(W, Sub()
                      SeqHistory = New clsHistory
                      SeqHistory.RegistryKey = "SeqHistory"
                      SeqHistory.RegistryRead("")
                  End Sub)
        MeStep(W, Sub()
                      SeqPrintList = New clsPrintList
                      SeqPrintList.Init(32)
                      SeqPrintList.OpenIt(FileRoutX.FolderAndFilename(SeqFolder, "PrintList.dat"))
                  End Sub)
        MeStep(W, Sub()
                      DanceHistory = New clsDanceHistory
                      frmMain.DanceHistoryUpdateMenu()
                  End Sub)
    End Sub

    ' Settings of the parts of the program that read theirs once, at start-up.
    Private Sub MeSettingsRead()
        Const W As String = "Reading settings"
        MeStep(W, Sub() SeqLastEditedX.SeqLastEditedInit())
        MeStep(W, Sub() DanceViewX.DanceViewRegistryRead())
        MeStep(W, Sub() DanceGridDataX.DanceGridDataRead())
        MeStep(W, Sub() WebBrowserRoutX.WebBrowserRegistryRead())
        MeStep(W, Sub() MusicX.MusicInitSoundFileType())
        MeStep(W, Sub() MyMsgBox2X.InitializeMmb2Me(frmMain.PictureCsds32.Image))
        MeStep(W, Sub() LISTVIEWX.ListViewColorRegistryRead())
        MeStep(W, Sub() SystemSettingsX.SdFormationRegistryRead())
        MeStep(W, Sub() MusicGridX.MusicGridInfoInitialize())
        MeStep(W, Sub() MusicX.MpSound.Initialize())
        MeStep(W, Sub() SqdbDisplayRecordX.SqdbFormationInit())
    End Sub

    ' Run from a portable (USB) drive: the drive letter of the program replaces the one stored in
    ' music pathnames (see MusicX), and the main window says so.
    Public Sub PortableDriveInit()
        Try
            RunFromPortableDriveFlag = RegistryX.RegistryReadBoolean(REG_RUN_FROM_PORTABLE_DRIVE_FLAG, False)
            PortableDriveLetter = String.Empty
            Dim ExeFolder As String = NorleniaMisc.AppExeFolder()
            If RunFromPortableDriveFlag AndAlso InStr(ExeFolder, ":") = 2 Then PortableDriveLetter = ExeFolder.Substring(0, 2).ToUpper
            With frmMain.lblPortableDrive
                .Text = "Portable drive " & PortableDriveLetter
                .Visible = RunFromPortableDriveFlag
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub PortableDriveTerm()
        Try
            If Not MainAbortProgramFlag Then RegistryX.RegistryWriteBoolean(REG_RUN_FROM_PORTABLE_DRIVE_FLAG, RunFromPortableDriveFlag)
            PortableDriveLetter = String.Empty
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
