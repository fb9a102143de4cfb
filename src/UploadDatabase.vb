Option Strict Off
Option Explicit On


Imports csds2
''' <summary>
''' Each upload closes its database, compacts the file, uploads it under the same file name and then
''' reopens it, so the server receives a compacted copy.
''' </summary>
Public Module UploadDatabase
    Public Sub UploadDatabaseContraCalls(ByVal CurForm As System.Windows.Forms.Form)

        Try
            ' The open database is released first so the file is not held open while it is
            ' compacted and uploaded.
            ContraCallsDatabase.MyDispose()
            ContraCallsDatabase = Nothing

            Dim Filepath As String
            Filepath = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "ContraCalls.mdb")

            DatabaseCompactAndRepairX.DatabaseCompactAndRepair(CurForm, Filepath, 0)

            CsdsX.NorleniaUploadMdb("ContraCalls.mdb")

            ContraCallsDatabase = New clsContraCallsDatabase
            ContraCallsDatabase.Init()

        Catch ex As Exception
            ' Errors are shown and not rethrown, so the caller carries on either way.
            ExceptionRout.ExceptionMessage(ex, "")
            If ContraCallsDatabase Is Nothing Then
                Try
                    ContraCallsDatabase = New clsContraCallsDatabase
                    ContraCallsDatabase.Init()
                Catch ex2 As Exception
                    ExceptionRout.ExceptionMessage(ex2, "")
                End Try
            End If
        End Try
    End Sub
    Public Sub UploadDatabaseFaq(ByVal CurForm As System.Windows.Forms.Form)

        Dim Filepath As String
        Filepath = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "faq.mdb")
        Try
            FaqDatabaseX.FaqDatabase.DatabaseClose()

            DatabaseCompactAndRepairX.DatabaseCompactAndRepair(CurForm, Filepath, 0)

            CsdsX.NorleniaUploadMdb("faq.mdb")

            FaqDatabaseX.FaqDatabase.DatabaseOpen(Filepath)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            FaqDatabaseX.FaqDatabase.DatabaseOpen(Filepath) 'Reopen
        End Try
    End Sub
    Public Sub UploadDatabaseHelp(ByVal CurForm As System.Windows.Forms.Form)

        Dim Filepath As String
        Filepath = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "Help.mdb")
        Try
            HelpDatabaseX.HelpDatabase.DatabaseClose()

            DatabaseCompactAndRepairX.DatabaseCompactAndRepair(CurForm, Filepath, 0)

            CsdsX.NorleniaUploadMdb("Help.mdb")

            HelpDatabaseX.HelpDatabase.DatabaseOpen(1, Filepath, 1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            HelpDatabaseX.HelpDatabase.DatabaseOpen(1, Filepath, 1) 'Reopen
        End Try
    End Sub
    ''' <summary>
    ''' The server gets the list database without user-defined entries, and the user's own file is
    ''' put back afterwards.
    ''' </summary>
    Public Sub UploadDatabaseList(ByVal CurForm As System.Windows.Forms.Form)

        'Delete all user-defined lists

        Dim Db As dao.DATABASE
        Dim JetReindex As Boolean
        Dim JetError As Boolean
        Dim FileOrig As String = ""
        Dim Filepath As String = ""

        Try
            'Close database
            ListDatabase.DatabaseClose()

            Dim Sql As String

            Filepath = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "List.mdb")

            DatabaseCompactAndRepairX.DatabaseCompactAndRepair(CurForm, Filepath, 0)

            ' The copy is taken after the compact and before any delete, so the restored file is
            ' compacted but still keeps every user entry. FileOrig is set once the copy is whole.
            FileCopy(Filepath, Filepath & ".ORIG")
            FileOrig = Filepath & ".ORIG"

            Db = DatabaseRout2X.MdbDatabaseOpen(Filepath, JetError)
            If JetError Then
                MsgBox("Error A")
                FileRoutX.FileDelete(FileOrig, 0)
                ListDatabase.DatabaseOpen(0) 'Reopen
                Exit Sub
            End If

            'TableList
            Sql = "DELETE FROM TableList WHERE Handle >= " & CStr(20000)

            ' Rows with Handle 20000 or more are removed, and rows with lower handles are kept.
            DatabaseRout2X.SqlExecute(Db, Sql, 0)

            'TableLdf
            Sql = "DELETE FROM TableLdf"

            DatabaseRout2X.SqlExecute(Db, Sql, 0)

            'TableSecondary
            Sql = "DELETE FROM TableSecondary"

            DatabaseRout2X.SqlExecute(Db, Sql, 0)

            ' The database is closed before the upload so the file sent already holds the deletes.
            DatabaseRout2X.MdbDatabaseClose(Db)
            Db = Nothing

            CsdsX.NorleniaUploadMdb("List.mdb")

            ' The stripped file is replaced by the saved copy, so only the uploaded file loses the
            ' user entries.
            FileRoutX.FileDelete(Filepath, 0)
            FileRoutX.FileRename(FileOrig, Filepath, JetReindex, 0)
            ListDatabase.DatabaseOpen(0) 'Reopen

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Try
                If Db IsNot Nothing Then DatabaseRout2X.MdbDatabaseClose(Db)
                If FileOrig <> "" AndAlso System.IO.File.Exists(FileOrig) Then
                    FileRoutX.FileDelete(Filepath, 0)
                    FileRoutX.FileRename(FileOrig, Filepath, JetReindex, 0)
                End If
                ListDatabase.DatabaseOpen(0) 'Reopen
            Catch ex2 As Exception
                ExceptionRout.ExceptionMessage(ex2, "")
            End Try
        End Try
    End Sub
    Public Sub UploadDatabaseParts(ByVal CurForm As System.Windows.Forms.Form)

        Try
            PartsDatabase.MyDispose()
            PartsDatabase = Nothing

            Dim Filepath As String
            Filepath = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "Parts.mdb")
            DatabaseCompactAndRepairX.DatabaseCompactAndRepair(CurForm, Filepath, 0)

            CsdsX.NorleniaUploadMdb("Parts.mdb")

            PartsDatabase = New clsPartsDatabase
            PartsDatabase.Init()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            If PartsDatabase Is Nothing Then PartsDatabase = New clsPartsDatabase : PartsDatabase.Init()
        End Try
    End Sub
    Public Sub UploadDatabaseWebChoreo(ByVal CurForm As System.Windows.Forms.Form)

        Try
            WebChoreoDatabase.MyDispose()
            WebChoreoDatabase = Nothing

            Dim Filepath As String
            Filepath = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "WebChoreo.mdb")

            DatabaseCompactAndRepairX.DatabaseCompactAndRepair(CurForm, Filepath, 0)

            CsdsX.NorleniaUploadMdb("WebChoreo.mdb")

            WebChoreoDatabase = New clsWebChoreoDatabase

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            If WebChoreoDatabase Is Nothing Then WebChoreoDatabase = New clsWebChoreoDatabase
        End Try
    End Sub
    Public Sub UploadDatabaseLyrics(ByVal CurForm As System.Windows.Forms.Form)

        Try
            LyricsDatabase.MyDispose()
            LyricsDatabase = Nothing

            Dim Filepath As String
            Filepath = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "Lyrics.mdb")

            DatabaseCompactAndRepairX.DatabaseCompactAndRepair(CurForm, Filepath, 0)

            CsdsX.NorleniaUploadMdb("Lyrics.mdb")

            LyricsDatabase = New clsLyricsDatabase

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            If LyricsDatabase Is Nothing Then LyricsDatabase = New clsLyricsDatabase
        End Try
    End Sub
    Public Sub UploadDatabaseSquareCue(ByVal CurForm As System.Windows.Forms.Form)

        Try
            CueSheetDatabase.DatabaseClose()
            CueSheetDatabase = Nothing

            Dim Filepath As String
            Filepath = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "SquareCue.mdb")
            DatabaseCompactAndRepairX.DatabaseCompactAndRepair(CurForm, Filepath, 0)

            CsdsX.NorleniaUploadMdb("SquareCue.mdb")

            CueSheetDatabase = New clsCueSheetDatabase
            CueSheetDatabase.Init()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            If CueSheetDatabase Is Nothing Then CueSheetDatabase = New clsCueSheetDatabase : CueSheetDatabase.Init()
        End Try
    End Sub
End Module
