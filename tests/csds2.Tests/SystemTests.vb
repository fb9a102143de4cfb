Imports System.Windows.Forms
Imports csds2

' The System part: registry export/import, the data-folder checks, the settings that Preferences
' stores, the error log and the Generate Icons job, through the program's own routines.
Public Class SystemTests

    ' Runs Work on an STA thread; every window other than the main window that opens meanwhile is
    ' named in Seen and closed (as Cancel), as a user would.
    Private Shared Function RunClosingDialogs(ByVal Work As Action) As List(Of String)
        ' Seen is filled by the timer handler on the worker thread and read only after Join
        ' returns, so the two threads never use it at the same time.
        Dim Seen As New List(Of String)
        ' An exception thrown on the worker thread would not reach the test's assertions, so it is
        ' kept here and checked once the thread has ended.
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                Try
                    ' A Windows Forms timer ticks on the thread that created it, and only while
                    ' that thread pumps messages; a modal dialog opened by Work runs such a loop,
                    ' so the handler can close it while Work waits in ShowDialog.
                    Dim Watch As New Timer With {.Interval = 100}
                    AddHandler Watch.Tick,
                        Sub()
                            ' The open forms are copied into a list first, because closing a form
                            ' can change Application.OpenForms while it is being enumerated.
                            For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                ' The main window is matched by type, so it is neither recorded
                                ' nor closed, whichever instance is open.
                                If TypeOf F Is frmMain Then Continue For
                                Seen.Add(F.Name)
                                ' Closing a modal dialog with Close sets its DialogResult to
                                ' Cancel, which is how each dialog receives the Cancel answer.
                                F.Close()
                            Next
                        End Sub
                    Watch.Start()
                    Work()
                    Watch.Stop()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        ' The apartment must be set before Start, since it cannot be changed once the thread runs,
        ' and Windows Forms dialogs expect an STA thread.
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        ' As a background thread, a worker stuck in a dialog loop cannot keep the test process
        ' alive after the join below gives up.
        Worker.IsBackground = True
        Worker.Start()
        ' If Work never returns, for example because a dialog reopens each time it is closed, the
        ' test fails here after 60 seconds instead of hanging.
        Assert.True(Worker.Join(60000), "the work did not return")
        Assert.Null(Failure)
        Return Seen
    End Function

    Private Shared Function NewFolder() As String
        ' The first eight hex characters of a new GUID give each call its own folder, so files
        ' from one test are not counted in another.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "csdsS" & Guid.NewGuid.ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    <Fact> Public Sub RegistryExportThenImportRestoresTheSettings()
        ' The value holds a backslash and a double quote, so the round trip is checked on
        ' characters a text file format may need to escape.
        RegistryX.RegistryWriteString("SysTestA", "a\b""c")
        RegistryX.RegistryWriteString("SysTestB", "2")
        Dim Pathname As String = IO.Path.Combine(NewFolder(), "reg.txt")
        Dim NValues As Integer
        ' The export covers the whole section, which other tests also write to, so only a lower
        ' bound of two values is asserted.
        RegFuncX.RegistryExport(RegistryX.RegistryAppName(), RegistryX.RegistrySection(), Pathname, NValues)
        Assert.True(NValues >= 2)
        ' One value is changed and the other deleted, so the import has exactly two differences to
        ' put right.
        RegistryX.RegistryWriteString("SysTestB", "3")
        RegFuncX.RegistryDeleteValue(&H80000001, "Software\VB and VBA Program Settings\" & RegistryX.RegistryAppName() & "\" & RegistryX.RegistrySection(), "SysTestA")
        ' The "?" default comes back only when the value is absent, which shows the delete took
        ' effect.
        Assert.Equal("?", RegistryX.RegistryReadString("SysTestA", "?"))
        Dim NChanges As Integer
        RegFuncX.RegistryImport(Pathname, NChanges, "", "")
        ' Two changes: SysTestB goes from "3" back to "2", and SysTestA is written again; values
        ' already equal to the file are not counted, which the second import relies on.
        Assert.Equal(2, NChanges)
        Assert.Equal("a\b""c", RegistryX.RegistryReadString("SysTestA", "?"))
        Assert.Equal("2", RegistryX.RegistryReadString("SysTestB", "?"))
        ' Importing the same file again changes nothing.
        RegFuncX.RegistryImport(Pathname, NChanges, "", "")
        Assert.Equal(0, NChanges)
    End Sub

    <Fact> Public Sub RegistryValuesAreListedOneByOneUntilNotFound()
        RegistryX.RegistryWriteString("SysTestList", "x")
        Dim SubKey As String = "Software\VB and VBA Program Settings\" & RegistryX.RegistryAppName() & "\" & RegistryX.RegistrySection()
        Dim Names As New List(Of String)
        Dim Name As String = "", Value As String = ""
        Do
            ' The index is the number of names already listed, so each call asks for the next
            ' value by position until Value reports "Not Found".
            RegFuncX.ReadRegistryGetAll(&H80000001, SubKey, Names.Count, Name, Value)
            If Value = "Not Found" Then Exit Do
            Names.Add(Name)
        Loop
        Assert.Contains("SysTestList", Names)
    End Sub

    <Fact> Public Sub DataFolderIsAcceptedOnlyWhenUsable()
        Dim Good As String = NewFolder()
        Dim Ok As Boolean
        RegistryX.RegistryWriteString(AppDataFolderX.REG_APP_DATA_FOLDER, Good)
        ' Seen staying empty shows a usable folder is accepted without any dialog.
        Dim Seen As List(Of String) = RunClosingDialogs(Sub() AppDataFolderX.GetAppDataFolder(Nothing, "Csds2", "", Ok, 0S))
        Assert.True(Ok)
        Assert.Empty(Seen)
        ' The accepted folder is stored with a trailing backslash appended.
        Assert.Equal(Good & "\", AppDataFolderX.AppDataFolder)

        ' Too long (50 characters or more) or missing: the folder dialog is shown; Cancel refuses.
        For Each Bad As String In {IO.Path.Combine(Good, New String("x"c, 60)), IO.Path.Combine(Good, "missing")}
            RegistryX.RegistryWriteString(AppDataFolderX.REG_APP_DATA_FOLDER, Bad)
            ' Ok is reset to True so that a False afterwards can only come from this call.
            Ok = True
            Seen = RunClosingDialogs(Sub() AppDataFolderX.GetAppDataFolder(Nothing, "Csds2", "", Ok, 0S))
            Assert.False(Ok)
            Assert.Contains("frmAppFolder", Seen)
        Next
        ' The usable folder is written back so later tests reading this setting find a folder that
        ' exists.
        RegistryX.RegistryWriteString(AppDataFolderX.REG_APP_DATA_FOLDER, Good)
    End Sub

    <Fact> Public Sub TimerSettingsAreStoredAndReadBack()
        Dim T As New clsTipTimer
        Dim Rec As clsTipTimer.TipTimerRecord
        T.ExtractRecord(clsTipTimer.EnumTipTimerType.Break, Rec)
        Rec.Minutes = 7 : Rec.Seconds = 30 : Rec.BeepFlag = True : Rec.PlayLoadedMusicFlag = True : Rec.UniqueId = 42
        T.UpdateRecord(clsTipTimer.EnumTipTimerType.Break, Rec)
        ' A new instance is compared below, so the equality holds only if the stored settings are
        ' loaded when a clsTipTimer is created.
        T.RegistryWrite()
        Dim Again As clsTipTimer.TipTimerRecord
        Dim T2 As New clsTipTimer
        T2.ExtractRecord(clsTipTimer.EnumTipTimerType.Break, Again)
        ' Equality of the two structures compares every field, so all five changed fields must
        ' survive the store and the read.
        Assert.Equal(Rec, Again)
    End Sub

    <Fact> Public Sub DancerAndFormationSettingsAreStoredAndReadBack()
        PrinterDrawIconX.PdfSetDefaultColors(0)
        ' The colour is compared through ToArgb, because Color equality also compares names and
        ' state, not just the four channel values.
        PrinterDrawIconX.PdfFillColor(3) = Drawing.Color.FromArgb(255, 1, 2, 3)
        PrinterDrawIconX.PdfInvertNoseFlag = True
        PrinterDrawIconX.PdfRegistryWrite()
        ' Defaults are restored between the write and the read, so the assertions pass only
        ' through values read back from the registry.
        PrinterDrawIconX.PdfSetDefaultColors(0)
        PrinterDrawIconX.PdfInvertNoseFlag = False
        PrinterDrawIconX.PdfRegistryRead()
        Assert.Equal(Drawing.Color.FromArgb(255, 1, 2, 3).ToArgb, PrinterDrawIconX.PdfFillColor(3).ToArgb)
        Assert.True(PrinterDrawIconX.PdfInvertNoseFlag)

        CSDS1.SdFormation.FontName = "Courier New" : CSDS1.SdFormation.FontSize = 12 : CSDS1.SdFormation.IgnoreParseErrorsFlag = True
        SystemSettingsX.SdFormationRegistryWrite()
        ' A new empty structure replaces the settings so nothing left in memory can satisfy the
        ' assertions.
        CSDS1.SdFormation = New CSDS1.SdFormationStruct
        SystemSettingsX.SdFormationRegistryRead()
        ' The ! suffix makes the expected value a Single.
        Assert.Equal(12.0!, CSDS1.SdFormation.FontSize)
        Assert.True(CSDS1.SdFormation.IgnoreParseErrorsFlag)
    End Sub

    <Fact> Public Sub ErrorLogKeepsEachReport()
        ' A fresh folder, with the trailing backslash the folder check adds, keeps earlier log
        ' text out of this test.
        AppDataFolderX.AppDataFolder = NewFolder() & "\"
        SystemToolsX.ErrorLogAppend("first report")
        SystemToolsX.ErrorLogAppend("second report")
        ' Both reports must remain in the file, so the second append must not overwrite the first.
        Dim Text As String = IO.File.ReadAllText(SystemToolsX.ErrorLogPathname())
        Assert.Contains("first report", Text)
        Assert.Contains("second report", Text)
    End Sub

    ' The Generate Icons job (System menu): one icon file per image of the master image list.
    <Fact> Public Sub GenerateIconsWritesOneIconFilePerImage()
        ' A fresh output folder means every Icon_*.ico file counted afterwards was written by this
        ' run.
        CSDS1.OutputFolder = NewFolder()
        Dim NImages As Integer
        Dim Seen As List(Of String) = RunClosingDialogs(
            Sub()
                NImages = MainX.MasterImageList.Images.Count
                SystemToolsX.GenerateIcons()
            End Sub)
        Assert.True(NImages > 0)
        Assert.Equal(NImages, IO.Directory.GetFiles(IO.Path.Combine(CSDS1.OutputFolder, "Icons"), "Icon_*.ico").Length)
        ' At least one window is expected to open and be closed while the job runs.
        Assert.NotEmpty(Seen)
    End Sub
    ' The Preferences job from the Music menu, with what the start sets up behind the licence
    ' check: the window opens on Music (1), and a changed option is used and stored on close.
    <Fact> Public Sub MusicPreferencesStoreAChangedSetting()
        Dim Folder As String = NewFolder()
        Dim SaveMdb As String = CSDS1.MdbFolder, SaveSeq As String = CSDS1.SeqFolder
        ' Both database folders point to the fresh folder here and are restored in the Finally
        ' block.
        CSDS1.MdbFolder = Folder : CSDS1.SeqFolder = Folder
        AppDataFolderX.AppDataFolder = Folder & "\"
        Dim TabShown As Integer = -1
        Dim Before As Boolean
        Try
            ' The database files are created in the folder before the database objects that use
            ' them are built.
            DatabaseSchemaX.DatabaseSchemaCreateMissing(Folder)
            Csds2X.DatesDatabase = New clsDatesDatabase
            Csds2X.MusicDatabase = New clsMusicDatabase
            Csds2X.MusicDatabase.Init(True)
            Csds2X.SeqDatabaseList = New clsSeqDatabaseList
            Csds2X.TipTimer = New clsTipTimer
            ' Values the start reads (IniFileX.CsdsRegistryRead defaults).
            CSDS1.GlobSmallDancerSize = CSDS1.DEFAULT_DANCER_SIZE_SMALL : CSDS1.GlobLargeDancerSize = CSDS1.DEFAULT_DANCER_SIZE_LARGE : CSDS1.SettingsPrinterPenWidth = 2
            Before = CSDS1.MusicSettings.DisplayOnMainFlag
            Dim Seen As New List(Of String)
            Dim Failure As Exception = Nothing
            Dim Worker As New Threading.Thread(
                Sub()
                    Try
                        Dim Watch As New Timer With {.Interval = 200}
                        AddHandler Watch.Tick,
                            Sub()
                                For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If TypeOf F Is frmMain Then Continue For
                                    Seen.Add(F.Name)
                                    Dim P As frmPreferences = TryCast(F, frmPreferences)
                                    If P IsNot Nothing Then
                                        ' Xvfb has no window manager to activate the window.
                                        P.GetType().GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(P, New Object() {EventArgs.Empty})
                                        TabShown = P.TabControl1.SelectedIndex
                                        ' Toggling the option, rather than setting it, makes the
                                        ' test work whatever value was stored before.
                                        P.chkMusicMain.Checked = Not P.chkMusicMain.Checked
                                    End If
                                    F.Close()
                                Next
                            End Sub
                        Watch.Start()
                        ' The click runs the menu handler on this thread, and the call is expected
                        ' to return only after the timer has closed the Preferences window.
                        csds2.My.MyProject.Forms.frmMain.mnuMusicPreferences.PerformClick()
                        Watch.Stop()
                    Catch ex As Exception
                        Failure = ex
                    End Try
                End Sub)
            Worker.SetApartmentState(Threading.ApartmentState.STA)
            Worker.IsBackground = True
            Worker.Start()
            Assert.True(Worker.Join(60000), "Preferences did not close")
            Assert.Null(Failure)
            ' Exactly one entry shows the window was closed on the first tick and no other window
            ' opened.
            Assert.Equal(New List(Of String) From {"frmPreferences"}, Seen)
            Assert.Equal(10, TabShown)
            Assert.Equal(Not Before, CSDS1.MusicSettings.DisplayOnMainFlag)
            ' Before is passed as the default, so a value that was never stored reads back
            ' unchanged and fails the check.
            Assert.Equal(Not Before, RegistryX.RegistryReadBoolean(IniFileX.REG_MUSIC_MAIN_FLAG, Before))
        Finally
            CSDS1.MdbFolder = SaveMdb : CSDS1.SeqFolder = SaveSeq
        End Try
    End Sub
End Class
