Partial Friend Class frmMain

    ' The web menus: upgrades and downloads from the web, the web databases and web SQL, and the
    ' uploads of the upgrade files and reference databases (WebJobsX, UploadDatabase).

    Private Sub mnuUpgradeProgramFromWeb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUpgradeProgramFromWeb.Click
        ' Each handler in this file wraps its work in Try, so an exception from the web job is
        ' reported through ExceptionRout.ExceptionMessage instead of escaping the menu click.
        Try
            ' The main window is passed to the jobs that take an owner. The parameterless calls
            ' below receive none.
            WebJobsX.UpgradeProgramFromWeb(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuUpgradeDataFilesFromWeb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUpgradeDataFilesFromWeb.Click
        Try
            ' The data-file upgrade call takes no window argument.
            WebJobsX.UpgradeDataFilesFromWeb()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuAutoUpdateFromWeb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAutoUpdateFromWeb.Click
        Try
            WebJobsX.AutoUpdateFromWeb(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDownloadSeqDatabasesFromWeb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDownloadSeqDatabasesFromWeb.Click
        Try
            WebJobsX.DownloadSeqDatabasesFromWeb()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuWebChoreoDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebChoreoDatabase.Click
        Try
            ' The web choreography database is shown without an owner window, unlike the SQL and
            ' update windows below.
            WebJobsX.WebChoreoDatabaseShow()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuWebExecuteSql_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebExecuteSql.Click
        Try
            WebJobsX.WebExecuteSqlShow(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuWebUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebUpdate.Click
        Try
            WebJobsX.WebUpdateShow(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves six menu items and picks the job by comparing the sender's reference. The
    ''' final Else branch catches mnuUpgSnapshotDatabase and any other sender, so an item added to
    ''' the Handles list without its own ElseIf would run the snapshot upgrade.
    ''' </summary>
    Private Sub mnuUpgData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles mnuUpgAbbreviationDatabase.Click, mnuUpgParseDatabase.Click, mnuUpgGetinDatabase.Click, _
            mnuUpgGetoutDatabase.Click, mnuUpgContraCalls.Click, mnuUpgSnapshotDatabase.Click
        Try
            If eventSender Is mnuUpgAbbreviationDatabase Then
                WebJobsX.UploadAbbreviationDatabase()
            ElseIf eventSender Is mnuUpgParseDatabase Then
                WebJobsX.UploadParseDatabase()
            ElseIf eventSender Is mnuUpgGetinDatabase Then
                ' The getin and getout upgrades share one routine, chosen by the string argument.
                WebJobsX.UploadGetinGetoutUpgrade("GETIN")
            ElseIf eventSender Is mnuUpgGetoutDatabase Then
                WebJobsX.UploadGetinGetoutUpgrade("GETOUT")
            ElseIf eventSender Is mnuUpgContraCalls Then
                ' The contra calls upgrade file is made by ContraCallsDatabase rather than
                ' WebJobsX.
                ContraCallsDatabase.CreateUpgradeFile()
            Else
                ' Of the six jobs, only the snapshot upgrade receives the main window as owner.
                SnapExportX.SnapCreateUpgradeFile(Me)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves ten upload items. Two of them pass a database file name to
    ''' CsdsX.NorleniaUploadMdb. The rest call an UploadDatabase routine with the main window as
    ''' owner.
    ''' </summary>
    Private Sub mnuUploadMdb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles mnuUploadEllavanChestMdb.Click, mnuUploadDefinitionsMdb.Click, mnuUploadContraCallsMdb.Click, _
            mnuUploadFaqMdb.Click, mnuUploadHelpMdb.Click, mnuUploadListMdb.Click, mnuUploadPartsmdb.Click, _
            mnuUploadWebChoreomdb.Click, mnuUploadLyricsMdb.Click, mnuUploadSquareCueMdb.Click
        Try
            If eventSender Is mnuUploadEllavanChestMdb Then
                ' The upload is chosen only by the literal file name.
                CsdsX.NorleniaUploadMdb("EllavanChest.mdb")
            ElseIf eventSender Is mnuUploadDefinitionsMdb Then
                CsdsX.NorleniaUploadMdb("Definitions.mdb")
            ElseIf eventSender Is mnuUploadContraCallsMdb Then
                UploadDatabase.UploadDatabaseContraCalls(Me)
            ElseIf eventSender Is mnuUploadFaqMdb Then
                UploadDatabase.UploadDatabaseFaq(Me)
            ElseIf eventSender Is mnuUploadHelpMdb Then
                UploadDatabase.UploadDatabaseHelp(Me)
            ElseIf eventSender Is mnuUploadListMdb Then
                UploadDatabase.UploadDatabaseList(Me)
            ElseIf eventSender Is mnuUploadPartsmdb Then
                UploadDatabase.UploadDatabaseParts(Me)
            ElseIf eventSender Is mnuUploadWebChoreomdb Then
                UploadDatabase.UploadDatabaseWebChoreo(Me)
            ElseIf eventSender Is mnuUploadLyricsMdb Then
                UploadDatabase.UploadDatabaseLyrics(Me)
            Else
                ' The Else branch catches mnuUploadSquareCueMdb and any sender not tested above.
                UploadDatabase.UploadDatabaseSquareCue(Me)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
