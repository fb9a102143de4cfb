Partial Friend Class frmMain

    ' The List, Other (references) and Help database menus, and the Dance and Date menus: each
    ' item runs the routine of its job.

    '--- List

    Private Sub mnuListManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuListManager.Click
        ' Each handler in this file, except the three site-page items and the Dance menu itself,
        ' wraps its job in Try and reports any exception through ExceptionRout.ExceptionMessage;
        ' the three site items rely on the Try inside MeOpenSitePage.
        Try
            ' Bit 2: the manager opens even when no list exists yet, so the first can be made.
            LISTROUTX.ListSelect(2S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuListDatabaseEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuListDatabaseEdit.Click
        Try
            ' Editing takes no argument, while the dump item below hands the form to the glossary
            ' routine.
            LISTEDITX.ListDatabaseEdit()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuListDatabaseDump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuListDatabaseDump.Click
        Try
            ' The Dump item runs ListDatabaseShowGlossary; go by this routine, not the item's
            ' name, when tracing what is shown.
            LISTPRT2X.ListDatabaseShowGlossary(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub AllHandlesInListDatabaseToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AllHandlesInListDatabaseToolStripMenuItem.Click
        Try
            ' ShowDialog(Me) is modal with frmMain as owner, and Using disposes the dialog once it
            ' closes, since ShowDialog leaves a closed form undisposed.
            Using Frm As New frmListHandles
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuListLevelView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuListLevelView.Click
        Try
            ' LevelViewWithLoop receives the form, like the LEVROUTX items that change and edit
            ' levels.
            LEVROUTX.LevelViewWithLoop(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' A Callerlab list from CallerlabFolder, opened in the program that shows its kind of file.
    Private Sub mnuViewCallerlabList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewCallerlabList.Click
        Try
            ' The picker returns a file name, not a path; a zero-length name skips the open on the
            ' next line, so nothing is shown.
            Dim FileName As String = CallerlabListRout.CallerlabListSelect(0S)
            ' The path is joined from CSDS1.CallerlabFolder and the chosen name only after the
            ' length check; the 2 passed to ShellDocument is fixed for this item.
            If FileName.Length > 0 Then ShellRoutX.ShellDocument(FileRoutX.FolderAndFilename(CSDS1.CallerlabFolder, FileName), 2)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Parse | Abbreviation Database

    Private Sub mnuAbbreviationDatabaseEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbbreviationDatabaseEdit.Click
        Try
            Dim ModifiedFlag As Boolean
            ' ModifiedFlag is declared only to fill the routine's argument; nothing here reads it
            ' afterwards.
            Csds2X.AbbreviationDatabase.EditDatabase(ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuAbbreviationDatabaseDumpByAbbreviation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbbreviationDatabaseDumpByAbbreviation.Click
        Try
            ' The two dump items share DatabaseDump and differ only in the Boolean: False for the
            ' item named by abbreviation, True for the one named by expansion.
            Csds2X.AbbreviationDatabase.DatabaseDump(Me, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuAbbreviationDatabaseDumpByExpansion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbbreviationDatabaseDumpByExpansion.Click
        Try
            Csds2X.AbbreviationDatabase.DatabaseDump(Me, True)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Other: definitions, contra calls, parts

    Private Sub mnuEllavanChestDefinitions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEllavanChestDefinitions.Click
        Try
            ' Both Short arguments are fixed for this item; nothing from the form or a selection
            ' is passed to the new window.
            EllavanChestDefX.EllavanChestDefNewWindow(-1S, 0S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDef2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDef2.Click
        Try
            ' The three Def2 items each call their own Show routine with no argument; they share
            ' no state in this form.
            EllavanChestDefX.Def2Show()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDef2Item_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDef2Item.Click
        Try
            EllavanChestDefX.Def2ItemShow()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDef2Picture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDef2Picture.Click
        Try
            EllavanChestDefX.Def2PictureShow()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDefDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDefDatabase.Click
        Try
            ' The definition database is shown through DefinitionDatabaseCsdsX with no argument,
            ' apart from the Def2 routines above.
            DefinitionDatabaseCsdsX.DefinitionDatabaseShow()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuContraCallsDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuContraCallsDatabase.Click
        Try
            Dim SelectedIndex As Integer
            ' The empty first argument is fixed, and SelectedIndex only fills the routine's second
            ' argument; this handler does not read it.
            Csds2X.ContraCallsDatabase.DatabaseView("", SelectedIndex)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuPartsDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPartsDatabase.Click
        Try
            ' Same modal pattern as the handles list: frmMain owns the dialog, and Using disposes
            ' it after it closes.
            Using Frm As New frmPartsDatabase
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Help

    Private Sub mnuHelpDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpDatabase.Click
        Try
            ' Id 0 opens the help viewer on its contents.
            HelpDatabaseX.HelpDatabase.ShowUniqueId(0, 0S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuFaqDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFaqDatabase.Click
        Try
            ' The FAQ view comes from CsdsX rather than a database object, and takes no argument.
            CsdsX.MeFaqDatabaseView()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' The program's home page, named by the item's text.
    Private Sub mnuHelpInternet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpInternet.Click
        MeOpenSitePage("Main.HelpInternet", "")
    End Sub

    ' The pages of the program's site named after the items: how to upgrade, the revision history.
    Private Sub mnuHowToUpgrade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHowToUpgrade.Click
        ' The first argument is the Where tag handed to GotInternetConnection, a distinct Main.
        ' name per item; the second is the page file put after the site root.
        MeOpenSitePage("Main.HowToUpgrade", "how-to-upgrade.html")
    End Sub

    Private Sub mnuWebChangeList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebChangeList.Click
        MeOpenSitePage("Main.WebChangeList", "revision-history.html")
    End Sub

    ' Opens Page of the program's site once the internet connection is checked for Where.
    Private Sub MeOpenSitePage(ByVal Where As String, ByVal Page As String)
        ' This Try is the only exception handling the three site items have, since their handlers
        ' call straight in.
        Try
            ' A False result returns before any URL is opened; the True passed with Where is fixed
            ' for every site page.
            If Not GotInternetConnection(Where, True) Then Exit Sub
            ' Page is added straight after the root's trailing slash, so it carries no slash of
            ' its own: the upgrade item's page is how-to-upgrade.html, not /how-to-upgrade.html.
            ShellRoutX.ShellOpenUrl("https://www.csds2.example/" & Page)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Dance

    ' Opening the Dance menu brings its recent dances up to date.
    Private Sub mnuDance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDance.Click
        DanceHistoryUpdateMenu()
    End Sub

    Private Sub mnuDanceView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDanceView.Click
        Try
            ' Bit 1: the default dance (a recent dance sets it first) opens without asking.
            DanceRoutines.DanceCallFromScreen(1S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDanceViewEmpty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDanceViewEmpty.Click
        Try
            ' The empty view has its own routine and takes no flag, unlike the View item above.
            DanceRoutines.DanceCallFromScreenEmpty()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDanceNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDanceNew.Click
        Try
            DanceRoutines.DanceNew()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDanceEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDanceEdit.Click
        Try
            ' Editing starts from a selection made inside DanceEditSelect; nothing from the form
            ' is passed.
            DanceRoutines.DanceEditSelect()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub DanceMusicHistoryToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DanceMusicHistoryToolStripMenuItem.Click
        Try
            ' CSDS1.DefaultDanceName is read at click time, so the history shown is for whichever
            ' dance is the default then, such as one a recent dance item has just set.
            MusicHistoryListRoutX.MusicDanceHistoryShow(CSDS1.DefaultDanceName)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdDanceMoveUsedSeqsToDate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDanceMoveUsedSeqsToDate.Click
        Try
            ' This job takes no argument; any choice of dance or date is made inside
            ' DanceMoveUsedSeqsToDate.
            DanceRoutines.DanceMoveUsedSeqsToDate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDanceTemplateManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDanceTemplateManager.Click
        Try
            ' The template manager takes no argument and, within this file, is reached only from
            ' this item.
            DanceRoutines.DanceTemplateManager()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Date

    Private Sub mnuDatesAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatesAdd.Click
        Try
            ' DateId and AddedFlag only fill the routine's two arguments; this handler reads
            ' neither after the call.
            Dim DateId As Integer
            Dim AddedFlag As Boolean
            Csds2X.DatesDatabase.AddDate(DateId, AddedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDatesEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatesEdit.Click
        Try
            ' Date editing starts from DateEditSelect in DateRoutinesX, while adding and clean-up
            ' go through Csds2X.DatesDatabase.
            DateRoutinesX.DateEditSelect()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuProofDatesUsed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProofDatesUsed.Click
        Try
            ' Proofreading the sequences used by dates runs with no argument, unlike the clean-up
            ' below, which receives the form.
            DateRoutinesX.DateProofreadSequencesUsed()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDatesCleanUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatesCleanUp.Click
        Try
            Csds2X.DatesDatabase.CleanUp(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDateGroupTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDateGroupTable.Click
        Try
            ' SelectedId starts at -1 rather than the default 0 before the call; ChangedFlag and
            ' SelectedText, like SelectedId, are not read afterwards.
            Dim SelectedId As Integer = -1
            Dim ChangedFlag As Boolean
            Dim SelectedText As String = String.Empty
            Csds2X.DatesDatabase.ViewGroupTable(SelectedId, ChangedFlag, SelectedText)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDateLocationTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDateLocationTable.Click
        Try
            ' Set up exactly as for the group table: the same three starting values, none of them
            ' read after the call.
            Dim SelectedId As Integer = -1
            Dim ChangedFlag As Boolean
            Dim SelectedText As String = String.Empty
            Csds2X.DatesDatabase.ViewLocationTable(SelectedId, ChangedFlag, SelectedText)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDatesDumpTop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatesDumpTop.Click
        Try
            ' Three items share DatabaseDump with the form and differ only in the EnumDdt mode:
            ' DUMP_FORMATTED here, LIST_ALL and LIST_YEAR below.
            Csds2X.DatesDatabase.DatabaseDump(Me, clsDatesDatabase.EnumDdt.DUMP_FORMATTED)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDatesListAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatesListAll.Click
        Try
            ' Same call as the dump above, with only the mode changed to LIST_ALL.
            Csds2X.DatesDatabase.DatabaseDump(Me, clsDatesDatabase.EnumDdt.LIST_ALL)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDatesListSpecificYear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatesListSpecificYear.Click
        Try
            ' DatabaseDump asks for the year.
            Csds2X.DatesDatabase.DatabaseDump(Me, clsDatesDatabase.EnumDdt.LIST_YEAR)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
